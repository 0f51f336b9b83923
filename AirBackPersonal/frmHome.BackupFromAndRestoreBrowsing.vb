' Provides the home form's handlers for two screens: the backup-source wizard and the browsing
' side of restore. btnComm33 clears and rebuilds the per-source wizards (_SetBackupFrom) and their
' tabs from _SettingMain and _SettingsSeparate. btnComm32 then steps the chosen wizard page by
' page, using eButtonSet3 (set through SetButtonSet3) to know the current page and
' _IndexTabOfBackupFrom (-1 when unset) to know which source is locked. The restore handlers keep
' their state in labels: lblCntGen, lblMin and lblMax for the generation being viewed, and
' lblFolderKeep and lblHit for the current folder and its source root. Each handler logs an error
' to the access log and shows it with its own M15xx code.
Imports System.IO
Imports AccessLog.AccessLog
Imports CommonVB
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Partial Public Class frmHome
    Inherits Form

#Region "フォルダ(ディレクトリ)のコピー"
    ''' <summary>
    ''' Next button of the backup-source wizard. eButtonSet3 holds the current page. Each case
    ''' checks that page, moves the selected source's wizard forward and advances the progress bar.
    ''' The Next5 case saves everything and returns to the home screen.
    ''' </summary>
    Private Sub btnComm32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComm32.Click
        ' The Finally block resumes the PanelRestore1 layout that is suspended next, and every
        ' Exit Sub in this Try still runs it, so no path leaves the layout suspended.
        Try
            'Panel制御.Panel復元１を中断
            Me.PanelRestore1.SuspendLayout()

            ' eButtonSet3 moves forward only after a step succeeds. A check that fails exits
            ' without calling SetButtonSet3, so the next click retries the same page.
            Select Case eButtonSet3
                Case SetBackupFrom.SetBackupFrom.enmPage.Next1
                    'インデックスを保持
                    If _IndexTabOfBackupFrom < 0 Then
                        ' The tab is captured only on the first step, while the index is still -1.
                        ' Every later page, and the final save, then work on this index even if
                        ' the tab control's selection changes, until the Next5 case sets it back
                        ' to -1.
                        _IndexTabOfBackupFrom = Me.TabBackupFrom.SelectedIndex
                    End If

                    'ページ-1へ
                    If _SetBackupFrom(_IndexTabOfBackupFrom).SelectedPage(SetBackupFrom.SetBackupFrom.enmPage.Next2) = False Then
                        ' A False from moving to page Next2 is reported as every item being
                        ' excluded, and the wizard stays on the first page.
                        MessageBox.Show(Me, "すべての項目が除外されているものがあります。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    'ボタンを（１）の状態にする
                    SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next2)
                    '対象となるタブページの表示・非表示を制御する
                    _TabPageManagerFrom.ChangeOneVisible(_IndexTabOfBackupFrom)
                    'プログレス：フォーム下部バックアッププログレス
                    ProgressStep2.StepUp()

                ' The schedule check runs before the page change, so a backup method of "schedule"
                ' with no schedule entered keeps the user on this page.
                Case SetBackupFrom.SetBackupFrom.enmPage.Next2
                    'チェック演算関数
                    If CheckSchedule(_IndexTabOfBackupFrom) = False Then
                        MessageBox.Show(Me, "バックアップ方式にスケジュールが選択されていますが、" & vbCrLf _
                                        & "スケジュールが入力されていません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    'ページ-2へ
                    If _SetBackupFrom(_IndexTabOfBackupFrom).SelectedPage(SetBackupFrom.SetBackupFrom.enmPage.Next3) = False Then
                        ' No message is shown here. The page simply does not advance when
                        ' SelectedPage returns False.
                        Exit Sub
                    End If
                    'ボタンを（２）の状態にする
                    SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next3)
                    'プログレス：フォーム下部バックアッププログレス
                    ProgressStep2.StepUp()

                Case SetBackupFrom.SetBackupFrom.enmPage.Next3
                    'ページ-3へ
                    If _SetBackupFrom(_IndexTabOfBackupFrom).SelectedPage(SetBackupFrom.SetBackupFrom.enmPage.Next4) = False Then
                        Exit Sub
                    End If
                    'ボタンを（３）の状態にする
                    SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next4)
                    'プログレス：フォーム下部バックアッププログレス
                    ProgressStep2.StepUp()

                Case SetBackupFrom.SetBackupFrom.enmPage.Next4
                    'ページ-4へ
                    If _SetBackupFrom(_IndexTabOfBackupFrom).SelectedPage(SetBackupFrom.SetBackupFrom.enmPage.Next5) = False Then
                        Exit Sub
                    End If
                    'ボタンを（４）の状態にする
                    SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next5)
                    'プログレス：フォーム下部バックアッププログレス
                    ProgressStep2.StepUp()

                Case SetBackupFrom.SetBackupFrom.enmPage.Next5
                    ' At least one entry of GetChecked must be True. For example {False, True}
                    ' jumps to ToExit at index 1, while an all-False or empty array falls through
                    ' to the warning.
                    Dim bChk() As Boolean = _SetBackupFrom(_IndexTabOfBackupFrom).GetChecked
                    For i As Integer = 0 To bChk.Length - 1
                        If bChk(i) = True Then
                            GoTo ToExit
                        End If
                    Next
                    MessageBox.Show(Me, "選択チェックが入っていません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
' Reached only by the GoTo above, which means at least one selection is checked.
ToExit:
                    'バックアップ対象となっているファイル情報の読み込み
                    Dim dlgRdWr As New dlgCheckReadWrite(Me _
                                                   , _SettingMain.tSeparateFile(_IndexTabOfBackupFrom).BackupToFolder _
                                                   , _SetBackupFrom(_IndexTabOfBackupFrom).GetData)
                    ' dlgCheckReadWrite receives the destination folder and the edited wizard
                    ' data. Cancel returns here before any setting has been changed or written.
                    Dim drRdWr As DialogResult = dlgRdWr.ShowDialog
                    dlgRdWr.Dispose()
                    'キャンセルなら終了
                    If drRdWr = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If

                    'ここで確認ダイアログを表示
                    Dim dlgCL As New dlgCheckList()
                    ' The confirmation list receives the same edited data and the same checked
                    ' array that was validated above.
                    dlgCL.SetAfterData = _SetBackupFrom(_IndexTabOfBackupFrom).GetData
                    dlgCL.SetChecked = bChk
                    Dim drCL As DialogResult = dlgCL.ShowDialog
                    dlgCL.Dispose()
                    'キャンセルなら終了
                    If drCL = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If

                    'ファイルアイコン表示設定が変更されているならば、バックアップデータの削除を行う(DoDataBackupの前にチェック)
                    Dim bSettingChanged As Boolean = False
                    Dim lsDeleteBackupFolder As New List(Of String)
                    ' This comparison must run before _SettingsSeparate is overwritten with the
                    ' wizard data below; after that both sides would be the new data. A False
                    ' return is treated as a changed icon setting, and lsDeleteBackupFolder
                    ' receives the folders to remove later.
                    If CheckSecurityOptionChanged(_SettingsSeparate(_IndexTabOfBackupFrom) _
                                                  , _SetBackupFrom(_IndexTabOfBackupFrom).GetData _
                                                  , _SettingMain.tSeparateFile(_IndexTabOfBackupFrom).BackupToFolder _
                                                  , lsDeleteBackupFolder) = False Then
                        If MessageBox.Show(Me, "ファイルアイコンの設定を変更すると、" & vbCrLf _
                                           & "今までのバックアップデータは削除されます。", "AirBack 注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                            Exit Sub
                        Else
                            'ここではファイル消さない
                            bSettingChanged = True
                        End If
                    End If

                    'カーソル制御
                    Me.Cursor = Cursors.WaitCursor
                    ' DoEvents lets the wait cursor appear before the drive check and file writes
                    ' block the UI thread.
                    Application.DoEvents()

                    'コピーチェックボックスのチェック設定
                    _SettingsSeparate(_IndexTabOfBackupFrom) = _SetBackupFrom(_IndexTabOfBackupFrom).GetData

                    'チェック(DoDataBackupの前にチェック)
                    If CommonVB.CommonFunc.DriveInfoWithTimeout(_SettingMain.tSeparateFile(_IndexTabOfBackupFrom).BackupToFolder, _TimeOut) = False Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(Me, "バックアップ先が存在しません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    Dim objDrive As New System.IO.DriveInfo(_SettingMain.tSeparateFile(_IndexTabOfBackupFrom).BackupToFolder)
                    ' Maps the destination drive type to the stored media type. For example a
                    ' network path gives etmNet, and drive types with no case here (CD-ROM, RAM
                    ' disk, unknown) become etmInvalid.
                    Select Case objDrive.DriveType
                        Case IO.DriveType.Fixed
                            _SettingsSeparate(_IndexTabOfBackupFrom).MediaType = enmMediaType.etmHardDisk
                        Case IO.DriveType.Removable
                            _SettingsSeparate(_IndexTabOfBackupFrom).MediaType = enmMediaType.etmUsbDisk
                        Case IO.DriveType.Network
                            _SettingsSeparate(_IndexTabOfBackupFrom).MediaType = enmMediaType.etmNet
                        Case Else
                            _SettingsSeparate(_IndexTabOfBackupFrom).MediaType = enmMediaType.etmInvalid
                    End Select

                    '更新カウントを加算
                    _SettingsSeparate(_IndexTabOfBackupFrom).SepareteUpdate += 1

                    'Recent Inforamtion削除対象に設定
                    For i As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                        ' Loops over every destination, not just the selected one. Each
                        ' destination's "RI" subfolder path is registered with AddRejectFolder on
                        ' each save.
                        _SettingMain.AddRejectFolder(Path.Combine(_SettingMain.tSeparateFile(i).BackupToFolder, "RI"))
                    Next

                    '設定ファイルの書き込み
                    Dim sErr As String = ""
                    ' WriteMediaSettings gets the selected index, both settings objects, "RI" and
                    ' the current user name. On failure it logs sErr and exits before the restore
                    ' tool is copied, before any backup data is deleted and before the main
                    ' settings are written.
                    If _RdWrSettingFiles.WriteMediaSettings(_IndexTabOfBackupFrom, _SettingMain, _SettingsSeparate, "RI", Environment.UserName, False, sErr) = False Then
                        _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                                           , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", sErr, "", "")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    'Airbackrestore.exeのコピー
                    CopyAirBackRestore(Path.Combine(_SettingMain.tSeparateFile(_IndexTabOfBackupFrom).BackupToFolder, "RI"))

                    'ファイル削除
                    If bSettingChanged = True Then
                        ' Old backup data is deleted only here: after the user accepted the
                        ' warning and after the media settings were written successfully.
                        DeleteFolderCollectively(_SettingMain.tSeparateFile(_IndexTabOfBackupFrom), lsDeleteBackupFolder)
                    End If

                    'Access Log書き込み
                    _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.INFORMATION _
                                        , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0 _
                                        , _SettingMain.tSeparateFile(_IndexTabOfBackupFrom).BackupToFolder, "バックアップ元情報登録", "", "")

                    'ファイル名の設定(ファイル名に何か設定されてて、それに上書きしたい場合はString(新)にする)
                    'バックアップ先が１つしかないためこのような実装になっている。
                    _SettingsSeparate(_IndexTabOfBackupFrom).FileName = _SettingMain.tSeparateFile(_IndexTabOfBackupFrom).FileName

                    'バックアップ設定情報格納(個別情報)
                    For i As Integer = 0 To _SettingsSeparate(_IndexTabOfBackupFrom).tSetting.Count - 1
                        'バックアップ元パターンの書き込み
                        Dim Temp As typSetting = _SettingsSeparate(_IndexTabOfBackupFrom).tSetting(i).CloneCopy
                        ' Every pattern of the selected source gets the current speed and
                        ' completer slider values and the FAT timestamp checkbox. Each entry is
                        ' rebuilt through CloneCopy and assigned back into the list, not edited
                        ' where it sits.
                        Temp.SetAutoCompleter(TrackBarAutoCompleter.Value)
                        Temp.SetBackupSpeed(TrackBarSpeed.Value)
                        'FAT32のタイムスタンプ付加しない
                        Temp.SetTimeStampFAT(chkBoxTimeStampFAT.Checked)
                        _SettingsSeparate(_IndexTabOfBackupFrom).tSetting(i) = Temp.CloneCopy
                    Next

                    'バックアップ設定情報保存
                    _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, _IndexTabOfBackupFrom)

                    'スタートアップ(非表示)のバックアップ元選択一覧の更新、スタートアップへ更新指令
                    frmStartup.SendWRF(_IndexTabOfBackupFrom, False, False)

                    'ページ-0へ
                    If _SetBackupFrom(_IndexTabOfBackupFrom).SelectedPage(SetBackupFrom.SetBackupFrom.enmPage.Next1) = False Then
                        ' If the wizard cannot return to its first page, the settings have already
                        ' been saved. Only the cursor is restored, and the single-tab view and the
                        ' locked index are left as they are.
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    'ボタンを初期状態にする
                    SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next1)
                    'すべてのタブページを表示
                    _TabPageManagerFrom.ChangeAllVisible()
                    ' All tabs are shown again first, then the locked tab is reselected so the
                    ' user stays on the source that was just saved.
                    Me.TabBackupFrom.SelectedIndex = _IndexTabOfBackupFrom
                    'プログレス：フォーム下部バックアッププログレス
                    ProgressStep2.StepInit()
                    ' StepInit followed by one StepUp leaves the progress bar on its first step,
                    ' the same state btnComm33 sets when the screen opens.
                    ProgressStep2.StepUp()

                    '選択インデックスに関係なく全てのバックアップ元設定を更新済みにする
                    If _SetBackupFrom IsNot Nothing Then
                        ' SetChanged is called on every wizard, not only on the one that was
                        ' saved.
                        For iAllLoop As Integer = 0 To _SetBackupFrom.Count - 1
                            _SetBackupFrom(iAllLoop).SetChanged()
                        Next
                    End If

                    'カーソル制御
                    Me.Cursor = Cursors.Default

                    'ホームへボタンの指令
                    btnCommon_Click(Me.btnHome, e)

                    'インデックスを破棄
                    _IndexTabOfBackupFrom = -1

            End Select
            ' Normal completion. The Catch below runs only for exceptions thrown inside the
            ' Select.
            Exit Sub
        Catch ex As Exception
            ' The cursor is reset here because the exception may be thrown after the wait cursor
            ' was set in the Next5 case.
            Me.Cursor = Cursors.Default

            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                    , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                    , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1517]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            'Panel制御.Panel復元１を再開
            Me.PanelRestore1.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the backup-source screen. It asks CheckBeforeScrSetting whether the current mode may
    ''' be left, switches to ManagedPanel2, discards every wizard and tab page, then rebuilds them
    ''' from the loaded settings with SetPanelBackupFrom and sets the mode to BackupMode1.
    ''' </summary>
    Private Sub btnComm33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComm33.Click
        Try
            ' A False return stops here, before the panel, the button colours or the wizard list
            ' change.
            If CheckBeforeScrSetting(_eScrMode, enmScrMode.OtherMode, True) = False Then Exit Sub

            'スクリーンファイル
            ManagePanels.SelectedPanel = ManagedPanel2

            'ボタン色
            btnSetBackup1.BackColor = Color.Gold
            ' The two source buttons act as a pair; the selected one is gold and the other one is
            ' reset.
            btnSetBackup2.BackColor = Color.WhiteSmoke

            'バックアップ先情報
            _SetBackupFrom.Clear()

            'タブコントロール項目削除
            Me.TabBackupFrom.TabPages.Clear()
            'タブページ全クリア(2008/0826追加)
            _TabPageManagerFrom.RemoveAllTabPage()

            'ボタンつくる
            SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next1)

            'バックアップ元が１つもない場合
            If _SettingMain.tSeparateFile Is Nothing Then
                ' With no separate-file settings, both wizard buttons are disabled and the handler
                ' returns early. _eScrMode and the progress bar are then left unchanged.
                Me.btnComm32.Enabled = False
                Me.btnComm33.Enabled = False
                Exit Sub
            End If

            'パネル操作
            SetPanelBackupFrom(_SetBackupFrom, _SettingMain.tSeparateFile, _SettingsSeparate)

            'プログレス：フォーム下部バックアッププログレス
            ProgressStep2.StepInit()
            ' The progress bar restarts at its first step for every reopening of this screen.
            ProgressStep2.StepUp()

            'スクリーンモード設定
            _eScrMode = enmScrMode.BackupMode1

            'バックアップ元選択インデックス初期化
            If _SetBackupFrom.Count > 0 Then
                ' The -1 reset happens only when at least one wizard was created. With none, the
                ' previous index value stays.
                _IndexTabOfBackupFrom = -1
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                   , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                   , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1518]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "復元作業関連"
    ''' <summary>
    ''' cmbSetHide runs parallel to cmbSelBackupSet: the visible index picks the item in the hidden
    ''' combo, and that item is passed to DispPanel4. The folder handlers below use the same mapping
    ''' to find the destination folder.
    ''' </summary>
    Private Sub cmbSelBackupSet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelBackupSet.SelectedIndexChanged
        Try
            'ツリー表示報功のプレ復元の世代や場所およびファイル情報を初期化し読み込む
            DispPanel4(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                   , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                   , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1519]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#Region "世代ボタン"
    ''' <summary>
    ''' Handles both Next and Last in the generation browser. lblCntGen is the current generation (0
    ''' is the newest) and lblMax its upper bound. Both are parsed with CInt, so non-numeric label
    ''' text raises an exception that the Catch handles.
    ''' </summary>
    Private Sub btnPanel4NextFor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPanel4For.Click, btnPanel4Next.Click
        Try
            If _SettingsSeparate Is Nothing Then
                Exit Sub
            End If
            Dim iMax As Integer = CInt(lblMax.Text)
            Dim iCntGen As Integer = CInt(lblCntGen.Text)

            ' Select Case True picks the branch by comparing sender with each button.
            Select Case True
                Case sender Is Me.btnPanel4Next
                    ' Example: with max 3 and count 2, Next gives 3, which reaches the max and
                    ' disables Next and Last. At the max the count is unchanged, but the list
                    ' below is still reloaded.
                    If iCntGen < iMax Then
                        iCntGen += 1

                        'カウントがMAXとなったら次へと最終をボタン非表示
                        If iCntGen >= iMax Then
                            Me.btnPanel4Next.Enabled = False
                            Me.btnPanel4For.Enabled = False
                        End If

                        '前へと一番前へは有効化
                        Me.btnPanel4Prev.Enabled = True
                        Me.btnPanel4Rev.Enabled = True
                    End If

                Case sender Is Me.btnPanel4For
                    ' Last jumps straight to lblMax, however far away the current count is.
                    iCntGen = iMax

                    '次へと最終を無効へ
                    Me.btnPanel4Next.Enabled = False
                    Me.btnPanel4For.Enabled = False

                    '前へと一番前へを有効化
                    Me.btnPanel4Prev.Enabled = True
                    Me.btnPanel4Rev.Enabled = True

            End Select
            lblCntGen.Text = iCntGen.ToString

            ' A count of "0" is shown as the newest generation; otherwise as the count plus 世代前,
            ' for example "2世代前".
            lblGeneration.Text = If(lblCntGen.Text = "0", "最新", lblCntGen.Text & "世代前")

            '世代の変わったファイルを読み込む
            DispListViewRestore(Me.TreeViewRestore.SelectedNode, -1, "")


        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                   , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                   , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1520]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The mirror of the Next/Last handler. Prev steps down to the bound in lblMin, while Rev
    ''' always sets 0; the two match when lblMin is 0.
    ''' </summary>
    Private Sub btnPanel4PrevRev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel4Rev.Click, btnPanel4Prev.Click
        Try
            If _SettingsSeparate Is Nothing Then
                Exit Sub
            End If
            Dim iMin As Integer = CInt(lblMin.Text)
            Dim iCntGen As Integer = CInt(lblCntGen.Text)

            Select Case True
                Case sender Is Me.btnPanel4Prev
                    ' Example: with min 0 and count 1, Prev gives 0, which disables Prev and Rev
                    ' again and enables Next and Last.
                    If iCntGen > iMin Then
                        iCntGen -= 1

                        'カウントがMINとなったら前へと一番前へをボタン非表示
                        If iCntGen <= iMin Then
                            Me.btnPanel4Prev.Enabled = False
                            Me.btnPanel4Rev.Enabled = False
                        End If

                        '次へと最終を有効化
                        Me.btnPanel4Next.Enabled = True
                        Me.btnPanel4For.Enabled = True
                    End If

                Case sender Is Me.btnPanel4Rev
                    ' Rev writes 0 directly and does not read lblMin.
                    iCntGen = 0

                    '前へと一番前へを無効化へ
                    Me.btnPanel4Prev.Enabled = False
                    Me.btnPanel4Rev.Enabled = False

                    '次へと最終を有効化
                    Me.btnPanel4Next.Enabled = True
                    Me.btnPanel4For.Enabled = True
            End Select
            lblCntGen.Text = iCntGen.ToString

            ' The same label rule as the Next/Last handler, so both handlers show the generation
            ' the same way.
            lblGeneration.Text = If(lblCntGen.Text = "0", "最新", lblCntGen.Text & "世代前")

            '世代の変わったファイルを読み込む
            DispListViewRestore(Me.TreeViewRestore.SelectedNode, -1, "")

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                   , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                   , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1521]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
#End Region
#End Region

#Region "フォルダ移動"
    ''' <summary>
    ''' Moves the restore view one folder up. It works out the base path for the selected node's
    ''' source type, destination folder and generation. At that base for LD/NP it shows the list in
    ''' ListViewRestore2. Otherwise it builds the source's top folder and, while the parent path
    ''' still contains it, moves lblFolderKeep up one level.
    ''' </summary>
    Private Sub btnUpperFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpperFolder.Click
        Try
            If _SettingsSeparate Is Nothing Then
                Exit Sub
            End If
            ' SelectedNode is used without a null check, so having no selected node ends in the
            ' Catch.
            Dim NodeName As String = Me.TreeViewRestore.SelectedNode.Name

            ' The two trash nodes have no parent-folder navigation.
            If NodeName = enmBackupKind.ccc_Trash1.ToString OrElse NodeName = enmBackupKind.ccc_Trash2.ToString Then
                Exit Sub
            End If
            '一つ上のフォルダへ
            'カウントがMinではない場合
            'カレント用フォルダ以下（バックアップ元の選択されたフォルダパス）の基準パス(a)から((a)+最上位)へ移動する
            'パスの内容を元に画面を再表示する

            '最上位パスの取得
            If ListViewRestore2.Visible = True And ListViewRestore2.Items.Count = 0 Then
                Exit Sub
            End If

            ' The parent of the current folder. For example "X\C\Data\Sub" gives "X\C\Data".
            Dim strGUP As String = System.IO.Path.GetDirectoryName(lblFolderKeep.Text)

            '基準パスの取得
            Dim sBasePath As String = ""
            ' LD stays the source type when the node name matches none of the cases below.
            Dim eSourceType As enmRX77SourceType = enmRX77SourceType.LD

            Select Case Me.TreeViewRestore.SelectedNode.Name
                Case enmBackupKind.PersonalInformation.ToString
                    eSourceType = enmRX77SourceType.PersonalInformation
                Case enmBackupKind.MyDocuments.ToString
                    eSourceType = enmRX77SourceType.MD
                Case enmBackupKind.[Option].ToString
                    eSourceType = enmRX77SourceType.[Option]
                Case enmBackupKind.InternetExplorer.ToString
                    eSourceType = enmRX77SourceType.IE
                Case enmBackupKind.FolderAtc.ToString
                    ' For FolderAtc the type comes from lblHit through GetDriveKind. An empty
                    ' lblHit means there is no source root to work from, so the handler returns.
                    If lblHit.Text = "" Then
                        Exit Sub
                    Else
                        eSourceType = GetDriveKind(lblHit.Text)
                    End If
            End Select

            ' The generation string is appended directly to GetTargetBase's result, with no
            ' separator added here. The destination is found through the same hidden-combo mapping
            ' as cmbSelBackupSet_SelectedIndexChanged.
            sBasePath = GetTargetBase(eSourceType, _SettingMain.tSeparateFile(Me.cmbSetHide.Items(Me.cmbSelBackupSet.SelectedIndex)).BackupToFolder) & GetGenerationString()


            '移動した場合ファイル表示にするか、フォルダ表示も含めるか
            If (eSourceType = enmRX77SourceType.LD _
                Or eSourceType = enmRX77SourceType.NP) _
                AndAlso sBasePath = lblFolderKeep.Text Then

                ListViewRestore1.Enabled = False
                ListViewRestore1.Visible = False

                ListViewRestore2.Enabled = True
                ListViewRestore2.Visible = True

                Dim tlvItem As ListViewItem
                For Each tlvItem In ListViewRestore2.Items
                    tlvItem.Checked = False
                Next
                Me.ResetControlGeneration()
                Exit Sub
            End If

            '最上位パスの作成, strLFDは最上位フォルダー
            Dim strLFD As String = ""
            Select Case eSourceType
                Case enmRX77SourceType.LD
                    ' Turns the root in lblHit into a relative folder. "C:\Data" becomes "C\Data",
                    ' "/home/u" becomes "home/u", and a two-character root such as "C:" becomes
                    ' "C".
                    If lblHit.Text.Length > 2 Then
                        strLFD = System.IO.Path.Combine(sBasePath, lblHit.Text.Replace(":\", "\").TrimStart("/"c)) ' "/home/u" is stored as home/u
                    Else
                        strLFD = System.IO.Path.Combine(sBasePath, lblHit.Text.Replace(":", ""))
                    End If
                Case enmRX77SourceType.NP
                    ' In VB "\\" is two literal backslashes, so "\\server\share" becomes
                    ' "server\share" under the base.
                    strLFD = System.IO.Path.Combine(sBasePath, lblHit.Text.Replace("\\", ""))
                Case Else
                    ' Other source types treat the base path itself as the top folder.
                    strLFD = sBasePath
            End Select

            ' Both lists are hidden first. Each branch below then shows one list, either directly
            ' or through the display routine it calls.
            Me.ListViewRestore1.Enabled = False
            Me.ListViewRestore1.Visible = False
            Me.ListViewRestore2.Enabled = False
            Me.ListViewRestore2.Visible = False
            '移動処理
            If strGUP.IndexOf(strLFD) >= 0 Then
                If (eSourceType = enmRX77SourceType.LD _
                    Or eSourceType = enmRX77SourceType.NP) Then

                    If strGUP.IndexOf(strLFD) < 0 Then
                        DispNodes(GetGenerationString, Me.TreeViewRestore.Nodes(0).Nodes(6), Me.ListViewRestore2, "")
                        Me.btnReleaseKey.Enabled = False
                    Else
                        ' lblFolderKeep becomes its own parent, the same value as strGUP, before
                        ' the listing is rebuilt from it.
                        lblFolderKeep.Text = System.IO.Path.GetDirectoryName(lblFolderKeep.Text)
                        DispFileAndFolder(GetGenerationString, enmBackupKind.FolderAtc.ToString, lblFolderKeep.Text, Me.ListViewRestore1, "")
                    End If
                Else
                    ' Non-LD/NP sources move up one level under the same containment test, but
                    ' without the node-list handling.
                    lblFolderKeep.Text = System.IO.Path.GetDirectoryName(lblFolderKeep.Text)
                    DispFileAndFolder(GetGenerationString, enmBackupKind.FolderAtc.ToString, lblFolderKeep.Text, Me.ListViewRestore1, "")
                End If
            Else
                If (eSourceType = enmRX77SourceType.LD _
                    Or eSourceType = enmRX77SourceType.NP) Then

                    ' Leaving the top folder of an LD or NP source resets the generation controls
                    ' and rebuilds them from the target base without the generation suffix. The
                    ' children of the first root node's child at index 6 are then listed in
                    ' ListViewRestore2.
                    Me.ResetControlGeneration()
                    SetBackupGeneration(eSourceType, GetTargetBase(eSourceType, _SettingMain.tSeparateFile(Me.cmbSetHide.Items(Me.cmbSelBackupSet.SelectedIndex)).BackupToFolder))
                    DispNodes(GetGenerationString, Me.TreeViewRestore.Nodes(0).Nodes(6), Me.ListViewRestore2, "")
                    Me.btnReleaseKey.Enabled = False

                    ListViewRestore2.Enabled = True
                    ListViewRestore2.Visible = True

                Else
                    ' Other source types only show ListViewRestore1 again, and the path stays
                    ' unchanged.
                    Me.ListViewRestore1.Enabled = True
                    Me.ListViewRestore1.Visible = True
                End If
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                   , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                   , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1522]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Moves one folder down by reusing the double-click handler of whichever list is enabled.
    ''' ListViewRestore1 is tested first, so it wins if both are enabled. With no selected item
    ''' nothing happens.
    ''' </summary>
    Private Sub btnLowerFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLowerFolder.Click
        Try
            Dim lvi As ListViewItem = Nothing
            Select Case True
                Case ListViewRestore1.Enabled
                    '下のフォルダへ(フォルダが選択されていた場合)
                    For Each tlvi As ListViewItem In ListViewRestore1.Items
                        If tlvi.Selected Then
                            lvi = tlvi
                            ' The GoTo leaves the loop at the first selected item, so in a
                            ' multi-selection only the first item counts.
                            GoTo ToNext
                        End If
                    Next
ToNext:
                    If lvi IsNot Nothing Then
                        ' The double-click handler is called with Me as the sender, not with the
                        ' list view.
                        ListViewRestore1_DoubleClick(Me, e)
                    End If

                Case ListViewRestore2.Enabled
                    '下の世代を選択する場合
                    For Each tlvi As ListViewItem In ListViewRestore2.Items
                        If tlvi.Selected Then
                            lvi = tlvi
                            GoTo ToNext2
                        End If
                    Next
ToNext2:
                    If lvi IsNot Nothing Then
                        ' Same rule for ListViewRestore2: the first selected item is enough to
                        ' hand over to its double-click handler.
                        ListViewRestore2_DoubleClick(Me, e)
                    End If
            End Select


        Catch ex As Exception
            ' The error is logged with this method's name and shown with code M1523, which is
            ' unique among these handlers.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err _
                   , Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "" _
                   , ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1523]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
#End Region
End Class
