' Shows the easy restore screen. Load copies the main and per-set settings, then lists in the
' combo only the backup sets whose set file exists under _SetPath. It keeps _lstBackupSet parallel
' to the combo, so a combo index maps to a setting index. Choosing a set rebuilds the check tree;
' the action button then checks the media, builds a file list with MakeListOfRestore and passes it
' to a new RestoreOrDelete held in the shared _RestoreOrDelete field, which SetRstReady and
' SetRstResult forward into. A user close returns to the easy menu form.
Imports System.Configuration
Imports CommonVB
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports System.Drawing

Public Class frmEasyRestore

    ''' <summary>
    ''' Forwards the ready flag to whatever restore object _RestoreOrDelete currently holds; when it
    ''' holds none, the call has no effect.
    ''' </summary>
    Public Sub SetRstReady(ByVal IsReady As Boolean)
        If _RestoreOrDelete IsNot Nothing Then _RestoreOrDelete.SetRstReady = IsReady
    End Sub
    ''' <summary>
    ''' Forwards the result code the same way, and likewise does nothing while _RestoreOrDelete is
    ''' Nothing.
    ''' </summary>
    Public Sub SetRstResult(ByVal iRet As Integer)
        If _RestoreOrDelete IsNot Nothing Then _RestoreOrDelete.SetRstResult = iRet
    End Sub      'リストア処理結果(iRet=0...成功  iRet=1...一部失敗  iRet=2...失敗 ⇒ 結果報告時のみ)
    ''' <summary>
    ''' Combo index recorded after each successful tree rebuild; it stays -1 until a set has been
    ''' shown.
    ''' </summary>
    Private _IndexSelect As Integer = -1
    ''' <summary>
    ''' Filled in Load by CloneCopy of _SettingMain; the action button reads the selected set's
    ''' folder, encryption flag and pass phrase from it.
    ''' </summary>
    Private _SettingM As typSettingMain = Nothing
    ''' <summary>
    ''' Filled in Load by CloneCopy of each _SettingsSeparate entry at the same index, so
    ''' _lstBackupSet(k).Index addresses it directly.
    ''' </summary>
    Private _SettingS() As typSeparateSettings = Nothing
    Private _SetRstResult As Integer = -1
    ''' <summary>
    ''' Runs parallel to cmbSelectSet.Items: entry k holds the tSeparateFile position of combo item
    ''' k. For example, if set 0's file is missing and set 1's exists, combo item 0 maps to Index 1.
    ''' </summary>
    Private _lstBackupSet As New List(Of typBackupSet)

    Private Sub frmEasyRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If _eModeAct = enmModeAct.LITE Then Me.Text = ChgFormCaption(Me.Text)
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, "frmEasyRestore_Load", 0, 0, 0, "", "かんたんリストア画面表示", "", "")

            '画面サイズ変更
            AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
            ' Centres the form on the primary screen when no position has been saved yet. For a
            ' 1920-pixel-wide screen and a 600-pixel-wide form, X is 960 - 300 = 660.
            If My.Settings.LocationFrmEasyRestore = _FirstPoint Then My.Settings.LocationFrmEasyRestore = New Point(CInt(Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2), CInt(Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2))

            ' Without separate settings there is nothing to restore, so only the go-back button
            ' stays usable and the rest of Load is skipped.
            If _SettingsSeparate Is Nothing Then
                cmbSelectSet.Enabled = False
                btnSelectAll.Enabled = False
                btnSelectNone.Enabled = False
                rdbAction1.Enabled = False
                rdbAction2.Enabled = False
                btnSelcetFolder.Enabled = False
                btnAction.Enabled = False

                btnGoback.Enabled = True
                Exit Sub
            End If

            '設定の実体をコピー
            _SettingM = _SettingMain.CloneCopy()
            If _SettingsSeparate IsNot Nothing Then
                ReDim _SettingS(UBound(_SettingsSeparate))
                For i As Integer = 0 To UBound(_SettingsSeparate)
                    _SettingS(i) = _SettingsSeparate(i).CloneCopy()
                Next
            End If

            '任意の場所に戻す
            btnSelcetFolder.Enabled = True      '一時有効化（不具合）
            ' The default destination is a dated subfolder, named with an eight-digit
            ' year-month-day string, under "AirBackリストア" on the desktop; the folder button
            ' rebuilds the same tail under the folder the user picks.
            txtFolderPath.Text = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "AirBackリストア\" & Now.ToString("yyyyMMdd"))

            '存在するバックアップ元
            If _SettingM.tSeparateFile Is Nothing Then Exit Sub
            Dim Nicknames As String = ""
            Dim Set1 As New typBackupSet
            cmbSelectSet.Items.Clear()                                                  'リストアセット
            _lstBackupSet.Clear()

            ' Iterates the shared _SettingMain rather than the clone. A set is offered only if its
            ' set file exists in _SetPath, and its position n is stored so later lookups skip the
            ' absent sets.
            For n As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                'セットのファイルがある場合  既に暗号解除に成功した過程
                If (System.IO.File.Exists(System.IO.Path.Combine(_SetPath, _SettingMain.tSeparateFile(n).FileName))) Then
                    '該当するセットのバックアップ先
                    If _SettingMain.tSeparateFile(n).Nickname.Trim = "" Then
                        Nicknames = ""
                    Else
                        Nicknames = "（" & _SettingMain.tSeparateFile(n).Nickname & "）"
                    End If
                    cmbSelectSet.Items.Add(_SettingMain.tSeparateFile(n).BackupToFolder & Nicknames)

                    Set1.BackupFolder = _SettingMain.tSeparateFile(n).BackupToFolder
                    Set1.Index = n

                    _lstBackupSet.Add(Set1)
                End If
            Next

            ' Setting the index raises SelectedIndexChanged, which builds the tree, so the two
            ' tree lines below run against a populated tree.
            If cmbSelectSet.Items.Count > 0 Then cmbSelectSet.SelectedIndex = 0

            TreeViewSelect.ExpandAll()
            ' Needs at least one root node in the tree; any exception here is caught below and
            ' reported as M1201.
            TreeViewSelect.TopNode = TreeViewSelect.Nodes(0)

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1201]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Close() from the go-back button also arrives as UserClosing, so both paths reopen the easy
    ''' menu, creating a new one if the old form was disposed.
    ''' </summary>
    Private Sub frmEasyRestore_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If e.CloseReason = CloseReason.UserClosing Then
                If _frmEasyMenu Is Nothing OrElse _frmEasyMenu.IsDisposed Then _frmEasyMenu = New frmEasyMenu
                _frmEasyMenu.Show()
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1202]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEasyRestore_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Detaches from My.Settings so later setting changes no longer call into this closed form.
        RemoveHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
    End Sub

    Private Sub Settings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)
        Try
            ' While the form is minimized or maximized, any change to LocationFrmEasyRestore is
            ' cancelled, so the stored position stays the last one taken in the normal state.
            If Me.WindowState = FormWindowState.Normal Then Exit Sub
            If e.SettingName = "LocationFrmEasyRestore" Then e.Cancel = True
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            ' Rethrows to the settings caller with the method name appended, rather than showing a
            ' message.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the combo index through _lstBackupSet to a setting index; the icon comes from that
    ''' set's media type in the clone.
    ''' </summary>
    Private Sub cmbSelectSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectSet.SelectedIndexChanged

        Try
            '画像表示
            picIcon.Image = ImageListForSelect.Images(CommonFunc.ChgEnumMediaType(_SettingS(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).MediaType))

            ' The tree structure is drawn from the shared _SettingsSeparate entry, while the check
            ' states below come from the clone and the main setting's backup folder.
            Call DispTreeView(TreeViewSelect, ImageListForTreeView, _SettingsSeparate(_lstBackupSet(cmbSelectSet.SelectedIndex).Index), True, False, False)
            Call SetCheckTreeView(TreeViewSelect, _SettingS(_lstBackupSet(cmbSelectSet.SelectedIndex).Index), _SettingMain.tSeparateFile(_lstBackupSet(Me.cmbSelectSet.SelectedIndex).Index).BackupToFolder, True)      'バックアップした逆順（選択されてなかった場合は，非表示，未チェック）
            ChgRootNodeChecked(TreeViewSelect)      'ルートノード調整
            TreeViewSelect.ExpandAll()
            TreeViewSelect.TopNode = TreeViewSelect.Nodes(0)

            ' Reached only if every step above succeeded, so a failed rebuild leaves the previous
            ' index recorded.
            _IndexSelect = Me.cmbSelectSet.SelectedIndex        '元に戻す用
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1203]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, btnSelectNone.Click
        Dim NewStatus As Boolean
        Try
            NewStatus = False
            Select Case True
                Case sender Is btnSelectAll
                    NewStatus = True
                Case sender Is btnSelectNone
                    NewStatus = False
            End Select

            ' Checking a node in code raises AfterCheck with an Unknown action, which that handler
            ' ignores, so CheckNodes is called to push the state down to every descendant.
            TreeViewSelect.Nodes(0).Checked = NewStatus
            CheckNodes(TreeViewSelect.Nodes(0), NewStatus)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1204]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both radio buttons raise this event when one is unchecked; only the sender that is now
    ''' checked changes the controls. Option 2 enables the path box and folder button for a
    ''' user-chosen destination.
    ''' </summary>
    Private Sub rdbAction_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAction1.CheckedChanged, rdbAction2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbAction1
                    If rdbAction1.Checked Then
                        txtFolderPath.Enabled = False
                        btnSelcetFolder.Enabled = False
                    End If
                Case sender Is rdbAction2
                    If rdbAction2.Checked Then
                        txtFolderPath.Enabled = True
                        btnSelcetFolder.Enabled = True
                    End If
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1205]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelcetFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelcetFolder.Click
        Try
            With dlgFolderBrowser
                .ShowNewFolderButton = True
                .Description = "任意のフォルダを指定して下さい"
                .RootFolder = Environment.SpecialFolder.Desktop
                ' Clearing the path makes the dialog open at its Desktop root. If the user
                ' cancels, SelectedPath stays empty and the current text is kept.
                .SelectedPath = ""        '前回表示位置
                .ShowDialog(Me)        '任意のフォルダ
                If .SelectedPath <> "" Then txtFolderPath.Text = System.IO.Path.Combine(.SelectedPath, "AirBackリストア\" & Now.ToString("yyyyMMdd"))
            End With
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1206]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCommon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoback.Click, btnAction.Click
        Try
            Select Case True
                Case sender Is btnAction
                    ' The path is required only when option 2 is checked; option 1 proceeds
                    ' without it.
                    If rdbAction2.Checked AndAlso txtFolderPath.Text.Trim = "" Then
                        MessageBox.Show(Me, "任意のフォルダが指定されていません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    'メディア存在チェック
                    If Not DoCheckMedia(_SetPath, _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).BackupToFolder, _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).IsEncryption, _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).PassPhrase) Then Exit Sub

                    '確認ダイアログ 実行
                    If MessageBox.Show(Me, "リストアを実行しますか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                    '画面を使用不可
                    Me.Enabled = False

                    '------------------------------------------------
                    '対象ファイル一覧作成
                    '------------------------------------------------
                    Dim clsList As New clsListForRestoreOrDelete : clsList.Clear()
                    ' These counters are passed ByRef through MakeListOfRestore, which does not
                    ' reset them, so they must start at zero here.
                    Dim cntTotalFiles As Long = 0L
                    Dim cntTotalDirs As Long = 0L

                    ' rdbAction2.Checked becomes IsTemporaryFolder. On CANCEL or NG nothing is
                    ' run; an empty list gives an information message instead.
                    Dim iRetMakeList As enmRetMakeList = MakeListOfRestore(rdbAction2.Checked, clsList.list, cntTotalFiles, cntTotalDirs)
                    If iRetMakeList = enmRetMakeList.CANCEL Or iRetMakeList = enmRetMakeList.NG Then Me.Enabled = True : Exit Sub
                    If clsList Is Nothing OrElse clsList.list.Count = 0 Then Me.Enabled = True : MessageBox.Show(Me, "リストアできるものがありません。", "AirBack 情報", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

                    '------------------------------------------------
                    '実行
                    '------------------------------------------------
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, "btnAction_Click", 0, 0, 0, "", "かんたんリストア実行", "", "")

                    ' Stored in the shared field so that SetRstReady and SetRstResult reach this
                    ' instance for as long as it is held there.
                    _RestoreOrDelete = New RestoreOrDelete
                    ' Passes the selected set's entry from the clone; rdbAction1.Checked tells
                    ' DoAction whether option 1 was chosen.
                    Call _RestoreOrDelete.DoAction(RestoreOrDelete.enmActModeUI.Restore, _
                                                   clsList.list, _
                                                   Me, _
                                                   _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index), _
                                                   rdbAction1.Checked, _
                                                   False, _
                                                   cntTotalFiles, _
                                                   cntTotalDirs, _
                                                   False, _
                                                   False, _
                                                   False, _
                                                   False)

                    ' Disposes the restore object and the list once DoAction returns.
                    ' _RestoreOrDelete still holds the object afterwards.
                    If _RestoreOrDelete IsNot Nothing Then _RestoreOrDelete.Dispose()
                    If clsList IsNot Nothing Then clsList.Dispose()

                    Me.Enabled = True

                Case sender Is btnGoback
                    ' Saves enmActFrm.EasyForm to settings before closing. The closing handler then
                    ' shows the menu.
                    My.Settings.ActMode = enmActFrm.EasyForm
                    Me.Close()

            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1207]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including the early Exit Sub branches and exceptions, so the
            ' form cannot stay disabled.
            Me.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Acts only on keyboard or mouse checks. Nodes changed in code by ChgNodesChecked and
    ''' ChgParentNodeChecked raise this event with another action and return at once, which prevents
    ''' recursion. Children are updated before parents so the parent state reflects the new child
    ''' states.
    ''' </summary>
    Private Sub TreeViewSelect_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterCheck
        Try
            '必ず ChgNodesCheck を呼ぶ (checkはキーボード(スペース)、マウスクリックが対象⇒ただしキャンセルあるため)
            If Not e.Action = TreeViewAction.ByKeyboard And Not e.Action = TreeViewAction.ByMouse Then Exit Sub

            '子ノード変更
            ChgNodesChecked(e.Node)
            '親ノード変更
            ChgParentNodeChecked(e.Node)


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1208]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the children of the tree root and adds restore entries through AddRestoreList into
    ''' lstMake, accumulating cntF and cntD. It returns OK, CANCEL when the progress dialog is
    ''' cancelled (clearing the list when cancelled between root nodes), or NG after logging an
    ''' exception, which the caller treats like CANCEL without a message.
    ''' </summary>
    Private Function MakeListOfRestore(ByVal IsTemporaryFolder As Boolean, _
                                       ByRef lstMake As List(Of String), _
                                       ByRef cntF As Long, _
                                       ByRef cntD As Long) As enmRetMakeList

        Dim Pd As New ProgressDialog
        ' The progress dialog loops because the total is unknown while the list is being built.
        Pd.SetLoop = True
        Try
            Pd.Title = "リストア一覧の作成中..."
            Pd.Show(Me)
            Pd.TopMost = True
            ' The list is emptied first so a repeated run does not append to old entries.
            lstMake.Clear()

            Dim Top_bak As String = ""        'バックアップフォルダ（一般）
            Dim Top_org As String = ""        'リストア先

            'ルートノードの実体チェック
            For Each root As TreeNode In TreeViewSelect.Nodes(0).Nodes
                'キャンセルボタン
                If Pd.Canceled = True Then lstMake.Clear() : Return enmRetMakeList.CANCEL

                ' Each root node name is compared with the enmBackupKind names: folder and
                ' mail/browser roots are handled per checked leaf, and every other root is handled
                ' as a whole when it is checked.
                Select Case root.Name
                    Case CommonFunc.enmBackupKind.FolderAtc.ToString
                        Dim cntDrives As Integer = 0
                        '実体をチェック
                        For Each leaf As TreeNode In root.Nodes
                            ' The slot counter advances for every leaf, checked or not, because
                            ' the increment sits outside this If; skipping an unchecked leaf would
                            ' shift every later leaf onto the wrong slot.
                            If leaf.Checked Then
                                ' Each folder leaf reads setting slot FolderAtc (6) + its position
                                ' among the folder leaves. For example, the third leaf reads
                                ' tSetting(8). The tree order must therefore match the order of
                                ' those slots.
                                Dim iDriveKind As CommonFunc.enmRX77SourceType = GetDriveKind(_SettingS(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).tSetting(CInt(CommonFunc.enmBackupKind.FolderAtc) + cntDrives).BackupObject(0))
                                ' Drive letters lose their colon, so "D:\Data" becomes "D\Data",
                                ' and is then combined under the backup base as the source path.
                                Dim relativePath As String = Replace(leaf.Text, ":\", "\").TrimStart("/"c) ' "/home/u" is stored as home/u
                                ' Folders are restored directly into the destination folder. The
                                ' drive name is applied on the backup side instead.
                                Top_org = txtFolderPath.Text
                                ' The "00" suffix is appended to the base returned by
                                ' GetTargetBase for this kind and the set's backup folder.
                                Top_bak = GetTargetBase(iDriveKind, _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).BackupToFolder) & "00"
                                ' Unlike the other cases, the source argument here is a subpath
                                ' under Top_bak, not Top_bak itself.
                                If AddRestoreList(iDriveKind, Top_bak, IsTemporaryFolder, Top_bak, IO.Path.Combine(Top_bak, relativePath), Top_org, lstMake, Pd, cntF, cntD, False) = enmRetMakeList.CANCEL Then Return enmRetMakeList.CANCEL
                            End If
                            cntDrives += 1
                        Next
                    Case CommonFunc.enmBackupKind.Mailer.ToString, CommonFunc.enmBackupKind.Browser.ToString
                        '実体をチェック
                        For Each leaf As TreeNode In root.Nodes
                            If leaf.Checked Then
                                ' Mail and browser leaves take their source kind from the leaf
                                ' name and restore into a subfolder named after the leaf text.
                                Dim iDriveKind As CommonFunc.enmRX77SourceType = ChgRx77SourceType(leaf.Name)
                                Top_org = txtFolderPath.Text & "\" & leaf.Text
                                Top_bak = GetTargetBase(iDriveKind, _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).BackupToFolder) & "00"
                                If AddRestoreList(iDriveKind, Top_bak, IsTemporaryFolder, Top_bak, Top_bak, Top_org, lstMake, Pd, cntF, cntD, False) = enmRetMakeList.CANCEL Then Return enmRetMakeList.CANCEL
                            End If
                        Next
                    Case Else
                        ' Known folder roots are all-or-nothing: only the root's own check state
                        ' is tested, not its leaves.
                        If Not root.Checked Then Continue For
                        ' NP is used when the root name matches none of the four known
                        ' folders.
                        Dim driveKind As CommonFunc.enmRX77SourceType = CommonFunc.enmRX77SourceType.NP
                        Select Case root.Name
                            Case CommonFunc.enmBackupKind.Desktop.ToString : driveKind = CommonFunc.enmRX77SourceType.DT
                            Case CommonFunc.enmBackupKind.MyDocuments.ToString : driveKind = CommonFunc.enmRX77SourceType.MD
                            Case CommonFunc.enmBackupKind.MyMusic.ToString : driveKind = CommonFunc.enmRX77SourceType.MM
                            Case CommonFunc.enmBackupKind.MyPictures.ToString : driveKind = CommonFunc.enmRX77SourceType.MP
                        End Select
                        ' Each known folder is restored into a subfolder named after the root
                        ' text, under the path in the text box.
                        Top_org = txtFolderPath.Text & "\" & root.Text
                        Top_bak = GetTargetBase(driveKind, _SettingM.tSeparateFile(_lstBackupSet(cmbSelectSet.SelectedIndex).Index).BackupToFolder) & "00"
                        If AddRestoreList(driveKind, Top_bak, IsTemporaryFolder, Top_bak, Top_bak, Top_org, lstMake, Pd, cntF, cntD, False) = enmRetMakeList.CANCEL Then Return enmRetMakeList.CANCEL
                End Select
            Next

            ' Reached only after every root node has been processed without cancellation.
            Return enmRetMakeList.OK

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            Return enmRetMakeList.NG
        Finally
            ' Closes the progress dialog on every exit, including the cancel returns and the NG
            ' path.
            If Pd IsNot Nothing Then Pd.Close()
        End Try

    End Function

End Class
