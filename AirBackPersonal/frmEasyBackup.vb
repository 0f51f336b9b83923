' Lets the user pick one backup set, review its backup objects as a checkable tree, add or remove
' extra folders, and apply the result. Load copies the shared main settings and per-set settings
' into this form's own fields, so every edit stays local until Apply. The combo selection decides
' which copy the tree shows. Apply writes the tree back into that copy, asks for confirmation,
' swaps clones into the shared settings, persists them and notifies the startup form, and puts the
' previous shared objects back if the media write fails. A close counted as UserClosing brings
' back the easy menu form.
Option Strict On
Imports System.IO
Imports System.Reflection
Imports System.ComponentModel
Imports CommonVB.CommonFunc
Imports CommunicateAgent.CommunicationAgent
Imports AirBackSupport.AirBack
Imports AirBackSupport.ModAirBack
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Public Class frmEasyBackup
    ''' <summary>
    ''' Holds the real settings index taken from cmbSetHide, not the combo position. It stays -1
    ''' until a set is selected, and tree edits and Apply use it to index _SettingS and the shared
    ''' arrays.
    ''' </summary>
    Dim _IndexSelect As Integer = -1 'バックアップを選択して行くインデックス
    ''' <summary>
    ''' Working copy of the shared main settings. It is cloned back into _SettingMain only when
    ''' Apply succeeds.
    ''' </summary>
    Dim _SettingM As New typSettingMain                'バックアップ情報for退避
    ''' <summary>
    ''' Working clones of each per-set entry, index-aligned with _SettingsSeparate. Tree edits land
    ''' here and reach the shared array only on Apply.
    ''' </summary>
    Dim _SettingS() As typSeparateSettings = Nothing 'バックアップ情報for分離
    'フォームイベント
    Private Sub frmEasyBackup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '製品名差し替え
            If _eModeAct = enmModeAct.LITE Then Text = ChgFormCaption(Text)

            'ログ書込
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, "frmEasyBackup_Load", 0, 0, 0, "", "かんたんバックアップ画面表示", "", "")

            'リサイズイベント　サイズ設定ファイル有り時のサイズ設定
            AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
            ' _FirstPoint marks a location that was never saved, so the form is then centred on
            ' the primary screen. Example: a 1920x1080 screen and a 600x400 form give (660, 340).
            If My.Settings.LocationFrmEasyBackup = _FirstPoint Then
                My.Settings.LocationFrmEasyBackup = New Point(CInt(Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2), CInt(Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2))
            End If
            ' With no per-set settings there is nothing to edit, so only the menu button stays
            ' usable. The settings handler was already added above, so FormClosed still has a
            ' matching removal.
            If _SettingsSeparate Is Nothing Then
                cmbSelectSet.Enabled = False
                btnSelectAll.Enabled = False
                btnSelectNone.Enabled = False
                btnBrawseFolder.Enabled = False
                btnAddFolder.Enabled = False
                btnDelFolder.Enabled = False
                btnApply.Enabled = False
                btnGoMenu.Enabled = True
                Exit Sub
            End If

            'Lite版の場合の制限
            If _eModeAct = enmModeAct.LITE Then btnBrawseFolder.Enabled = False

            'レジストリ読込(通知キャンセル・ハッシュキャンセル) ディープコピーしとく
            _SettingM = _SettingMain.CloneCopy

            'レジストリ読込(通知ON・ハッシュOFF・
            If Not _SettingsSeparate Is Nothing Then
                ' Each entry is cloned separately so the working array shares no entry objects
                ' with the shared array. Apply and its rollback depend on that separation.
                ReDim _SettingS(UBound(_SettingsSeparate))
                For iSepa As Integer = 0 To UBound(_SettingsSeparate)
                    _SettingS(iSepa) = _SettingsSeparate(iSepa).CloneCopy()
                Next
            End If

            btnAddFolder.Enabled = True
            btnDelFolder.Enabled = False

            ' Without separate-file entries the combo stays empty, no set is ever selected, and
            ' _IndexSelect stays -1.
            If _SettingM.tSeparateFile Is Nothing Then
                Exit Sub
            End If

            Dim sTmpName As String = ""
            cmbSelectSet.Items.Clear()
            cmbSetHide.Items.Clear()
            'レジストリ読込
            For iSeparate As Integer = 0 To _SettingM.tSeparateFile.Count - 1
                If _SettingS(iSeparate).FileName <> "" Then
                    sTmpName = PlusNickName(_SettingM.tSeparateFile(iSeparate).Nickname)
                    cmbSelectSet.Items.Add(_SettingM.tSeparateFile(iSeparate).BackupToFolder & sTmpName)
                    cmbSetHide.Items.Add(iSeparate)
                End If
            Next
            ' Setting SelectedIndex raises SelectedIndexChanged, which builds the tree for the
            ' first listed set.
            If cmbSelectSet.Items.Count > 0 AndAlso _SettingM.tSeparateFile.Count > 0 Then
                cmbSelectSet.SelectedIndex = 0
            End If
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    '閉じる要求時
    Private Sub frmEasyBackup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Me.Close() called from code also reports UserClosing, so closing through the menu
            ' button or after Apply shows the menu too. An existing menu instance is reused unless
            ' it was never created or has been disposed.
            If e.CloseReason = CloseReason.UserClosing Then
                If _frmEasyMenu Is Nothing OrElse _frmEasyMenu.IsDisposed Then
                    _frmEasyMenu = New frmEasyMenu
                End If
                _frmEasyMenu.Show()
            End If
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    '閉じた後処理
    Private Sub frmEasyBackup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' My.Settings outlives this form. The handler added in Load must be removed here, or it
        ' would keep running against the closed form.
        RemoveHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
    End Sub

    Private Sub Settings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)
        Try
            ' While the window is minimized or maximized, changes to the saved location are
            ' cancelled. This means only positions from the normal window state get stored.
            If Me.WindowState <> FormWindowState.Normal Then
                If e.SettingName = "LocationFrmEasyBackup" Then
                    e.Cancel = True
                End If
            End If
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    Private Sub cmbSelectSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectSet.SelectedIndexChanged
        Try
            ' Maps the combo position through cmbSetHide to the real settings index (see Load)
            ' before anything reads _SettingS.
            _IndexSelect = CInt(cmbSetHide.Items.Item(cmbSelectSet.SelectedIndex))
            ' The icon index comes from the set's media type through ChgEnumMediaType. The tree is
            ' then rebuilt, checked from the working copy and its parent checks recomputed, in
            ' that order.
            picIcon.Image = ImageListForSelect.Images.Item(ChgEnumMediaType(_SettingS(_IndexSelect).MediaType))

            'TreeViewの内容設定
            DispTreeView(TreeViewSelect, ImageListForTreeView, _SettingS(_IndexSelect), False, False, False)
            '設定内容に従ってノードのチェックを設定する
            SetCheckTreeView(TreeViewSelect, _SettingS(_IndexSelect), "", False)
            '選択されたノードの状態でルートを含む上位ノードのチェック状態を設定
            ChgRootNodeChecked(TreeViewSelect)
            TreeViewSelect.ExpandAll()
            ' Scrolls back to the root after ExpandAll. This requires the rebuilt tree to have at
            ' least one node.
            TreeViewSelect.TopNode = TreeViewSelect.Nodes.Item(0)
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, btnSelectNone.Click
        Try
            Dim bChecked As Boolean = False
            ' Select Case True runs the first Case whose test is true, so the button that raised
            ' the event decides the check state.
            Select Case True
                Case sender Is btnSelectAll
                    bChecked = True
                Case sender Is btnSelectNone
                    bChecked = False
            End Select
            ' Setting Checked from code raises AfterCheck with action Unknown, which the
            ' AfterCheck handler ignores. The descendants are therefore left to CheckNodes.
            TreeViewSelect.Nodes.Item(0).Checked = bChecked
            CheckNodes(TreeViewSelect.Nodes.Item(0), bChecked)
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1001]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btnBrawseFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrawseFolder.Click
        Dim drFolder As System.IO.DriveInfo
        Try
            ' The dialog's return value is not read. Because SelectedPath is cleared first, an
            ' empty path after closing stands for a cancelled dialog.
            With dlgFolderBrowser
                .ShowNewFolderButton = False
                .Description = "任意のフォルダを指定して下さい"
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .SelectedPath = ""  '初期値消去
                .ShowDialog(Me)
                If .SelectedPath = "" Then
                ' UNC paths are taken as they are and skip the forbidden-folder check below.
                ElseIf .SelectedPath.Substring(0, 2) = "\\" Then
                    txtFolderPath.Text = .SelectedPath
                Else
                    ' Forbidden are exact, case-insensitive matches of the system drive root, the
                    ' Windows folder and Program Files; their subfolders pass. Appending "" turns
                    ' a missing environment variable into an empty string before ToUpper.
                    Dim stDriveRoot As String = System.IO.Path.GetPathRoot(.SelectedPath)
                    drFolder = New System.IO.DriveInfo(stDriveRoot)
                    'バックアップ元に指定できないもの
                    If (.SelectedPath.ToUpper = (System.Environment.GetEnvironmentVariable("SystemDrive") & "").ToUpper + "\" Or _
                        .SelectedPath.ToUpper = (System.Environment.GetEnvironmentVariable("windir") & "").ToUpper Or _
                        .SelectedPath.ToUpper = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles).ToUpper) _
                    Then
                        MessageBox.Show(Me, "指定されたバックアップ元は許可されていません。" & vbCrLf & "別のドライブまたはフォルダを選択してください。", "AirBack 確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    Dim stTmpUnc As String = ""
                    ' A mapped network drive is stored as a UNC path: the drive root is cut out of
                    ' the selected path and the rest is appended to the prefix returned by
                    ' GetUNCPath. Example: "Z:\Docs\A" with root "Z:\" keeps "Docs\A". Any result
                    ' other than CONNECT clears the text box and adds nothing.
                    If drFolder.DriveType = IO.DriveType.Network Then
                        'ネットワークドライブで割付られていれば
                        Select Case GetUNCPath(stDriveRoot, stTmpUnc)
                            Case enmUNCPathConnected.CONNECT
                                txtFolderPath.Text = stTmpUnc + .SelectedPath.Replace(stDriveRoot, "")
                            Case enmUNCPathConnected.ERR
                                MessageBox.Show(Me, "ドライブへ接続できません。", "AirBack 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                txtFolderPath.Text = ""
                                Exit Sub
                            Case Else
                                MessageBox.Show(Me, "ドライブへの参照ができません。", "AirBack 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                txtFolderPath.Text = ""
                                Exit Sub
                        End Select
                    Else
                        txtFolderPath.Text = .SelectedPath
                    End If
                End If

                ' This also runs after a cancelled dialog. The text box then still holds its
                ' earlier text, which is offered again but not added twice.
                btnAddFolder_Click(sender, e)
            End With
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1002]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub txtFolderPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolderPath.TextChanged
        Try
            ' Add is enabled whenever the text is non-empty, even if it is only blanks. The Click
            ' handler then ignores such text.
            btnAddFolder.Enabled = (txtFolderPath.Text <> "")
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub btnAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        Try
            ' Trimming is only used for this check; the path itself is passed on untrimmed.
            If txtFolderPath.Text.Trim = "" Then
                Exit Sub
            End If
            'Treeへ追加
            AddFolderNode(TreeViewSelect, txtFolderPath.Text, True)

        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1003]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try
    End Sub

    Private Sub btnDelFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelFolder.Click
        Try
            'エラーチェック
            If TreeViewSelect.SelectedNode Is Nothing Then Exit Sub
            ' Only a non-root node whose text is an existing directory can be deleted. This
            ' excludes the root and nodes labelled with anything other than a real folder path.
            If TreeViewSelect.SelectedNode.Parent Is Nothing Then Exit Sub
            If Not Directory.Exists(TreeViewSelect.SelectedNode.Text) Then Exit Sub

            'ヒットあるもの全て削除
            Dim stFolderPath As String = TreeViewSelect.SelectedNode.Text
            ' The node leaves the tree before the settings entry is searched. If no entry matches,
            ' only the tree changes.
            TreeViewSelect.Nodes.Remove(TreeViewSelect.SelectedNode)
            ' Searches every level below the root by key for the folder group node. Without a
            ' group there is nothing left to update.
            Dim tn() As TreeNode = TreeViewSelect.Nodes.Item(0).Nodes.Find(enmBackupKind.FolderAtc.ToString, True)
            If tn.Length = 0 Then Exit Sub
            ' When the group has no folders left, it is unchecked and deleting is disabled. This
            ' Checked change comes from code, so AfterCheck does not propagate it.
            If tn(0).Nodes.Count = 0 Then
                tn(0).Checked = False
                btnDelFolder.Enabled = False
            End If
            ' The search starts at the index equal to FolderAtc's enum value. Only the first
            ' entry that matches is removed.
            For i As Integer = (CInt(enmBackupKind.FolderAtc)) To _SettingS(_IndexSelect).tSetting.Count - 1
                ' The match is an exact, case-sensitive string comparison between the first backup
                ' object and the removed node's text.
                If _SettingS(_IndexSelect).tSetting(i).BackupObject(0) = stFolderPath Then
                    _SettingS(_IndexSelect).tSetting.RemoveAt(i)
                    Exit Sub
                End If
            Next i

        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1004]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btnOpenPrintDialog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenPrintDialog.Click
        Try

        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Apply and the menu button share this handler. Apply ends by calling it again as the menu
    ''' button, so saving window settings and closing happen in one place.
    ''' </summary>
    Private Sub btnCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoMenu.Click, btnApply.Click
        Dim wndCheckReadWrite As dlgCheckReadWrite
        Dim drCheckReadWrite As DialogResult
        Try
            '適用ボタン押下
            Select Case True
                Case sender Is btnApply

                    ' SetInfoOfNodesToSet writes the tree's checks into the working copy. A result
                    ' of zero means nothing is selected, and nothing is saved.
                    If SetInfoOfNodesToSet(TreeViewSelect.Nodes.Item(0), _SettingS(_IndexSelect), False) = 0 Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(Me, "最低１個の選択が必要です。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    '0011 前回の操作と異なるドライブの読み書き確認をする為のダイアログ表示
                    wndCheckReadWrite = New dlgCheckReadWrite(Me, _SettingMain.tSeparateFile(_IndexSelect).BackupToFolder, _SettingS(_IndexSelect))
                    drCheckReadWrite = wndCheckReadWrite.ShowDialog()
                    wndCheckReadWrite.Dispose()
                    If (drCheckReadWrite = Windows.Forms.DialogResult.Cancel) Then
                        'OK以外の場合
                        Exit Sub
                    End If
                    'ここで確認メッセージ
                    If MessageBox.Show(Me, "設定を登録しますか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If


                    ' The wait cursor plus DoEvents let the window repaint before the writes
                    ' below.
                    Me.Cursor = Cursors.WaitCursor
                    Application.DoEvents()

                    'ディープコピー
                    Dim oldSeparate As typSeparateSettings = _SettingsSeparate(_IndexSelect)
                    ' The old shared objects are kept by reference and are not modified below,
                    ' because the slot and _SettingMain both receive fresh clones. Rollback
                    ' therefore only has to put the references back. SepareteUpdate is raised on
                    ' the shared clone only, so the working copy keeps the old number; for
                    ' example, 4 becomes 5 in the shared entry.
                    Dim oldMain As typSettingMain = _SettingMain
                    _SettingsSeparate(_IndexSelect) = _SettingS(_IndexSelect).CloneCopy
                    'バージョンアップ(1)
                    _SettingsSeparate(_IndexSelect).SepareteUpdate += 1
                    _SettingMain = _SettingM.CloneCopy

                    'レジストリへ書込( _SettingMain, _SettingsSeparate の値で書込)
                    Dim stMessageTmp As String = ""
                    ' If this write fails, the in-memory settings above are put back and the error
                    ' is shown. The restore copy, settings file write and notification are skipped.
                    If _RdWrSettingFiles.WriteMediaSettings _
                        (_IndexSelect, _SettingMain, _SettingsSeparate, "RI", System.Environment.UserName, False, stMessageTmp) = False _
                    Then
                        _SettingsSeparate(_IndexSelect) = oldSeparate
                        _SettingMain = oldMain
                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", stMessageTmp, "", "")
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(Me, stMessageTmp, "AirBack エラー [M1005]", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    ' After a successful media write, a restore copy goes into the RI folder under
                    ' the set's destination. The main settings file is then rewritten from the
                    ' shared settings, and the startup form is told which set changed.
                    CopyAirBackRestore(Path.Combine(_SettingMain.tSeparateFile(_IndexSelect).BackupToFolder, "RI"))

                    'T_MAINのiversionを反映
                    _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, _IndexSelect)
                    My.Forms.frmStartup.SendWRF(_IndexSelect, False, False)

                    '0012　バックアップメニューに戻る時にも行う
                    btnCommon_Click(btnGoMenu, e)

                    ' This runs after the recursive call has closed the form, and the file name is
                    ' read from the shared settings that were just written.
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, "btnApply_Click", 0, 0, 0, _SettingsSeparate(_IndexSelect).FileName, "かんたんバックアップ設定完了", "", "")

                    Me.Cursor = Cursors.Default
                    Exit Sub

                Case sender Is btnGoMenu
                    ' Saves My.Settings, including the location guarded by
                    ' Settings_SettingChanging, before the close that brings back the menu.
                    My.Settings.Save()
                    Me.Close()
            End Select
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1005]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub TreeViewSelect_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterCheck
        Try
            ' Only mouse and keyboard changes are handled. Changes made from code arrive with
            ' another action and stop here, which keeps the propagation helpers below from
            ' re-entering this handler.
            If e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse Then
            Else
                Exit Sub
            End If

            'AfterCheck時にノードのチェックを上手くいかせるため
            ChgNodesChecked(e.Node)
            'チェック状態を上位ノードへ伝搬
            ChgParentNodeChecked(e.Node)

            Exit Sub
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub TreeViewSelect_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterCollapse
        Try
            ' The folder group node is recognised by its display text. Image 8 on collapse and 7
            ' on expand match the indexes AddFolderNode gives the group and its folder nodes.
            If e.Node.Text = BackupKind(DumpBackupKind(enmBackupKind.FolderAtc)) Then
                e.Node.ImageIndex = 8
                e.Node.SelectedImageIndex = 8
            End If
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub TreeViewSelect_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterExpand
        Try
            ' Mirrors AfterCollapse. It also fires when AddFolderNode expands the group from code.
            If e.Node.Text = BackupKind(DumpBackupKind(enmBackupKind.FolderAtc)) Then
                e.Node.ImageIndex = 7
                e.Node.SelectedImageIndex = 7
            End If
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Each folder node is keyed by its own path, so the Find below skips a path that is already
    ''' listed. A path that does not exist on disk is never added.
    ''' </summary>
    Private Sub AddFolderNode( _
                        ByVal TreeViewTmp As TreeView, _
                        ByVal folderPath As String, _
                        ByVal IsChecked As Boolean _
    )
        Try
            'ディレクトリの存在をチェック・無ければそのノードは追加されない
            If Not Directory.Exists(folderPath) Then Exit Sub

            ' Looks only at the root's direct children for the folder group key.
            Dim tnFound() As TreeNode = TreeViewTmp.Nodes(0).Nodes.Find(enmBackupKind.FolderAtc.ToString, False)

            ' A missing group node is appended as the root's last child. The lines below take the
            ' root's last child as the group in both cases, so the group must stay last among the
            ' root's children.
            If tnFound.Length = 0 Then
                'フォルダノードを挿入する
                With TreeViewTmp.Nodes(0)
                    .Nodes.Add(enmBackupKind.FolderAtc.ToString, BackupKind(DumpBackupKind(enmBackupKind.FolderAtc)))
                    .Nodes.Item(.Nodes.Count - 1).Checked = IsChecked
                    .Nodes.Item(.Nodes.Count - 1).ImageIndex = 7
                    .Nodes.Item(.Nodes.Count - 1).SelectedImageIndex = 7
                End With
            End If
            'フォルダノード下へフォルダノードを追加する
            tnFound = TreeViewTmp.Nodes(0).Nodes(TreeViewTmp.Nodes(0).Nodes.Count - 1).Nodes.Find(folderPath, False)

            ' A new folder node uses its path as both key and text. The duplicate search here
            ' matches on the key, and btnDelFolder_Click reads the text as the path.
            If tnFound.Length = 0 Then
                'フォルダノードを下へフォルダノードを追加する
                With TreeViewTmp.Nodes(0)
                    .Nodes(.Nodes.Count - 1).Nodes.Add(folderPath, folderPath)
                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).Checked = IsChecked
                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).ImageIndex = 8
                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = 8
                End With
            End If

            ' Expanding raises AfterExpand, which sets the group image to 7 again.
            TreeViewTmp.Nodes(0).Nodes(TreeViewTmp.Nodes(0).Nodes.Count - 1).Expand()

        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now(), AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message + vbCrLf + MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

End Class
