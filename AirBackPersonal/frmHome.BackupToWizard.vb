' Drives the home form's six menu panels and the wizard buttons that add, edit and delete backup
' destinations, plus the back button of the backup-source wizard. Each wizard button branches on
' the current page state (eButtonSet2 for destinations, eButtonSet3 for sources), which
' SetButtonSet2 and SetButtonSet3 set to the page now shown. A destination is held at the same
' index in the panel list _SetBackupTo, the tab manager _TabPageManagerTo,
' _SettingMain.tSeparateFile and _SettingsSeparate. Adds, edits and deletes keep these aligned and
' persist through _RdWrSettingFiles.Write. While an entry is being added, it is always the last
' panel (_SetBackupTo.Count - 1). Every handler logs any exception to _AccessLog and shows it with
' its own error code.
Imports System.IO
Imports CommonVB
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports enmPageTo = SetBackupTo.SetBackupTo.enmPage
Imports enmPageFrom = SetBackupFrom.SetBackupFrom.enmPage

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region " Panelイベント "
    ''' <summary>
    ''' Hover handler shared by the six menu panels, which swaps the hovered panel to its
    ''' highlighted image.
    ''' </summary>
    Private Sub PanelButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles PanelButton1.MouseEnter, PanelButton2.MouseEnter, PanelButton3.MouseEnter, _
           PanelButton4.MouseEnter, PanelButton5.MouseEnter, PanelButton6.MouseEnter
        Try
            ' Select Case True runs the first Case whose `sender Is` test is True, so the panel is
            ' matched by reference. A sender that is none of the six panels changes nothing.
            Select Case True
                Case sender Is PanelButton1
                    PanelButton1.BackgroundImage = My.Resources.homemenu_on_01

                Case sender Is PanelButton2
                    PanelButton2.BackgroundImage = My.Resources.homemenu_on_03

                Case sender Is PanelButton3
                    PanelButton3.BackgroundImage = My.Resources.homemenu_on_06

                Case sender Is PanelButton4
                    PanelButton4.BackgroundImage = My.Resources.homemenu_on_07

                Case sender Is PanelButton5
                    PanelButton5.BackgroundImage = My.Resources.homemenu_on_10

                Case sender Is PanelButton6
                    PanelButton6.BackgroundImage = My.Resources.homemenu_on_11
            End Select

        Catch ex As Exception
            ' The log entry records the form name and this method's name with the exception
            ' message; the dialog then shows the same message under code M1511.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1511]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leave handler for the same six panels; it puts back each panel's normal image and sets the
    ''' form cursor to the default arrow.
    ''' </summary>
    Private Sub PanelButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
   Handles PanelButton1.MouseLeave, PanelButton2.MouseLeave, PanelButton3.MouseLeave, _
           PanelButton4.MouseLeave, PanelButton5.MouseLeave, PanelButton6.MouseLeave

        Try
            Cursor = Cursors.Default
            Select Case True
                Case sender Is PanelButton1
                    PanelButton1.BackgroundImage = My.Resources.homemenu_off_01

                Case sender Is PanelButton2
                    PanelButton2.BackgroundImage = My.Resources.homemenu_off_03

                Case sender Is PanelButton3
                    PanelButton3.BackgroundImage = My.Resources.homemenu_off_06

                Case sender Is PanelButton4
                    PanelButton4.BackgroundImage = My.Resources.homemenu_off_07

                Case sender Is PanelButton5
                    PanelButton5.BackgroundImage = My.Resources.homemenu_off_10

                Case sender Is PanelButton6
                    PanelButton6.BackgroundImage = My.Resources.homemenu_off_11
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1512]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "SetBackupTo_コントロールボタン実装"
    ''' <summary>
    ''' Left-hand button of the destination wizard. On the main (Confirm) page it starts adding a
    ''' new destination; on pages Add2 to Add4 it steps back one page.
    ''' </summary>
    Private Sub btnComm21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComm21.Click
        Try
            Select Case eButtonSet2
                Case enmPageTo.Confirm    'メイン画面
                    ' The state moves to Add1 before the new tab is created, so the button
                    ' captions match the request page once it appears.
                    Call SetButtonSet2(enmPageTo.Add1)

                    'Tabを追加
                    Call AddTabForBackupTo()

                    ' Length - 1 is the tab that AddTabForBackupTo just appended, so only the new
                    ' destination's tab is visible while the wizard runs.
                    _TabPageManagerTo.ChangeOneVisible(_TabPageManagerTo.Length - 1)

                    ProgressStep1.Visible = True
                    ProgressStep1.StepUp()
                    ' The timer runs only while the wizard is on the request page. Moving forward
                    ' from Add1 (btnComm22) stops it, and stepping back to Add1 starts it again.
                    tmrWatch.Enabled = True

                ' These states are not expected when this button is pressed; the handler only
                ' shows a message box and changes nothing.
                Case enmPageTo.Edit, enmPageTo.Delete, enmPageTo.Add1
                    MsgBox("ありえない")

                ' Each back step first asks the new last panel to switch pages. If SelectedPage
                ' returns False, the button state and the progress bar stay as they were, so the
                ' panel and the buttons never disagree.
                Case enmPageTo.Add2     '設定中
                    '-----------------------------------------------------
                    If _SetBackupTo(_SetBackupTo.Count - 1).SelectedPage(enmPageTo.Add1, False) = False Then Return
                    'ボタンを初期化
                    Call SetButtonSet2(enmPageTo.Add1)

                    ProgressStep1.StepBack()

                    tmrWatch.Enabled = True
                    '-----------------------------------------------------
                Case enmPageTo.Add3     '設定中
                    '-----------------------------------------------------
                    If _SetBackupTo(_SetBackupTo.Count - 1).SelectedPage(enmPageTo.Add2, False) = False Then Return
                    'ボタンを初期化
                    Call SetButtonSet2(enmPageTo.Add2)

                    ProgressStep1.StepBack()
                    '-----------------------------------------------------

                Case enmPageTo.Add4      'ドライブモード
                    '-----------------------------------------------------
                    If _SetBackupTo(_SetBackupTo.Count - 1).SelectedPage(enmPageTo.Add3, False) = False Then Return
                    'ボタンを初期化
                    Call SetButtonSet2(enmPageTo.Add3)

                    ProgressStep1.StepBack()
                    '-----------------------------------------------------

            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1513]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Right-hand button of the destination wizard: Edit from the main page, the OK action for
    ''' Delete and Edit, and Next or Finish on the Add pages.
    ''' </summary>
    Private Sub btnComm22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComm22.Click
        Dim isDestroy As Boolean              'チェックボックス値格納 
        Dim isExport As Boolean
        Dim backupToFolder As String
        Dim folder As String
        Try
            Select Case eButtonSet2
                Case enmPageTo.Confirm    'メイン画面
                    ' The selected tab index is stored here. The Edit and Delete branches, and the
                    ' cancel branch of btnComm23, all use this index later.
                    _IndexTabOfBackupTo = TabBackupTo.SelectedIndex

                    If _SetBackupTo(_IndexTabOfBackupTo).SelectedPage(enmPageTo.Edit, False) = False Then Return
                    'ボタンを初期化
                    Call SetButtonSet2(enmPageTo.Edit)

                    _TabPageManagerTo.ChangeOneVisible(_IndexTabOfBackupTo)

                    _SetBackupTo(_IndexTabOfBackupTo).SetChanged()

                ' The delete runs in this order: confirm, optionally export the setting file,
                ' optionally erase old backup data, delete the setting file, then remove the entry
                ' from every parallel collection and save.
                Case enmPageTo.Delete     '選択中削除
                    If MessageBox.Show(Me, "バックアップ先情報の削除を行います。", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return

                    Me.Cursor = Cursors.WaitCursor

                    'バックアップ設定削除
                    isExport = _SetBackupTo(_IndexTabOfBackupTo).IsExport          'True:設定をエクスポート／False:しない
                    folder = _SetBackupTo(_IndexTabOfBackupTo).PathExport        'パス
                    isDestroy = _SetBackupTo(_IndexTabOfBackupTo).GetDestroy         'True:バックアップデータも削除する／False:しない
                    backupToFolder = _SettingMain.tSeparateFile(_IndexTabOfBackupTo).BackupToFolder

                    '設定のエクスポートが選択されている場合
                    If isExport Then
                        ' An empty or missing export folder stops the delete before any file is
                        ' touched. The wait cursor is reset first because the method exits early.
                        If folder = "" Then
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(Me, "バックアップ先フォルダの指定がありません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        If System.IO.Directory.Exists(CommonFunc.AddFolderSlash(folder)) = False Then
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(Me, "エクスポート先フォルダの存在しません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        If System.IO.File.Exists(System.IO.Path.Combine(_SetPath, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).FileName)) Then
                            ' A trailing backslash is trimmed before combining paths; for example,
                            ' "D:\Export\" becomes "D:\Export".
                            If folder.EndsWith("\") Then
                                folder = folder.Remove(folder.Length - 1, 1)
                            End If
                            ' File.Copy without an overwrite flag throws if the file already
                            ' exists in the export folder. The outer Catch then reports it as
                            ' M1514, and nothing has been deleted yet.
                            System.IO.File.Copy(System.IO.Path.Combine(_SetPath, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).FileName), System.IO.Path.Combine(folder, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).FileName))
                        End If
                    End If
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).BackupToFolder, "バックアップ先情報削除", "", "")

                    If isDestroy Then
                        '----------------------------------------------------------------
                        'バックアップ先既存データを削除
                        '既存データのフォルダ
                        folder = System.IO.Path.Combine(backupToFolder, "RI")
                        folder = System.IO.Path.Combine(folder, Environment.UserName)
                        If System.IO.Directory.Exists(folder) Then
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Reflection.MethodInfo.GetCurrentMethod.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", "初回ウィザード既存バックアップ削除実行", "", "")
                            ' If DeleteOldBackup returns False, the whole delete stops here. The
                            ' setting file, panel, tab and settings entry all stay in place.
                            If Not DeleteOldBackup(folder, Me, False, False) Then
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                        End If
                        '----------------------------------------------------------------
                    End If
                    ' The destination's own setting file in _SetPath is deleted only if it exists,
                    ' so a missing file does not stop the removal.
                    If System.IO.File.Exists(System.IO.Path.Combine(_SetPath, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).FileName)) Then
                        System.IO.File.Delete(System.IO.Path.Combine(_SetPath, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).FileName))
                    End If

                    'ボタンを初期化
                    Call SetButtonSet2(enmPageTo.Confirm)
                    ' The panel and the tab are removed at the same index, which keeps
                    ' _SetBackupTo and _TabPageManagerTo aligned with _SettingMain.tSeparateFile.
                    _SetBackupTo.RemoveAt(_IndexTabOfBackupTo)
                    _TabPageManagerTo.RemoveTabPage(_IndexTabOfBackupTo)
                    _TabPageManagerTo.ChangeAllVisible()
                    Dim tmpSeparateSettings() As typSeparateSettings = Nothing
                    Dim i As Integer
                    'バックアップ先のsettingファイルを削除
                    For i = 0 To _SettingsSeparate.Length - 1
                        ' The filter reads the deleted entry's file name from
                        ' _SettingMain.tSeparateFile, so the DelSeparateFile call below must run
                        ' after this loop. Every entry with that file name is dropped, duplicates
                        ' included. The array grows by one per kept entry, for example 3 entries
                        ' with the middle one removed become 2. If nothing is kept, the array
                        ' stays Nothing.
                        If _SettingMain.tSeparateFile(_IndexTabOfBackupTo).FileName <> _SettingsSeparate(i).FileName Then
                            If tmpSeparateSettings Is Nothing = True Then
                                ReDim tmpSeparateSettings(0)
                            Else
                                ReDim Preserve tmpSeparateSettings(tmpSeparateSettings.Length)
                            End If
                            tmpSeparateSettings(tmpSeparateSettings.Length - 1) = _SettingsSeparate(i).CloneCopy
                        End If
                    Next
                    _SettingsSeparate = tmpSeparateSettings
                    _SettingMain.DelSeparateFile(_IndexTabOfBackupTo)
                    ' Saves the main and separate settings without the removed entry, now that
                    ' both in-memory structures are shrunk.
                    _RdWrSettingFiles.Write(_SetPath, False, _SettingMain, _SettingsSeparate, -1)
                    ' With no destinations left, the edit and delete buttons are disabled, because
                    ' both act on the selected tab.
                    If _SettingMain.tSeparateFile.Count = 0 Then
                        btnComm22.Enabled = False
                        btnComm23.Enabled = False
                    End If

                    ' frmStartup.SendWRF receives the index that the removed entry had.
                    frmStartup.SendWRF(_IndexTabOfBackupTo, False, False)

                    Me.Cursor = Cursors.Default

                ' Edit: if CheckEditInput returns False, nothing happens and the page stays in
                ' Edit. Otherwise the edited entry replaces the stored one, media settings are
                ' written, and the main settings are saved.
                Case enmPageTo.Edit    '変更中
                    If MessageBox.Show(Me, "バックアップ先情報の変更を行います。", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return

                    If _SetBackupTo(_IndexTabOfBackupTo).CheckEditInput Then

                        Dim AddData As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile = _SetBackupTo(_IndexTabOfBackupTo).GetAddData
                        '内部変数のsettingMainにset
                        _SettingMain.tSeparateFile(_IndexTabOfBackupTo) = AddData.CloneCopy

                        Dim strMsg As String = ""
                        ' On the destination, WriteMediaSettings writes under the "RI" folder for
                        ' the current user. On failure, the message it returns in strMsg is
                        ' logged. The handler then returns before the main settings are saved and
                        ' before leaving Edit.
                        If _RdWrSettingFiles.WriteMediaSettings(_IndexTabOfBackupTo, _SettingMain, _SettingsSeparate, "RI", Environment.UserName, False, strMsg) = False Then
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", strMsg, "", "")
                            Return
                        End If
                        '-----------------------------------------------------------------------------------------------------
                        CopyAirBackRestore(System.IO.Path.Combine(_SettingMain.tSeparateFile(_IndexTabOfBackupTo).BackupToFolder, "RI"))
                        '-----------------------------------------------------------------------------------------------------

                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, _SettingMain.tSeparateFile(_IndexTabOfBackupTo).BackupToFolder, "バックアップ先情報更新", "", "")
                        _RdWrSettingFiles.Write(_SetPath, False, _SettingMain, _SettingsSeparate, -1)

                        If Not _SetBackupTo(_IndexTabOfBackupTo).SelectedPage(enmPageTo.Confirm, False) Then Return

                        _SetBackupTo(_IndexTabOfBackupTo).SetChanged()

                        Dim strNickName As String = CommonFunc.PlusNickName(_SettingMain.tSeparateFile(_IndexTabOfBackupTo).Nickname)

                        ' The tab caption is the backup folder followed by whatever
                        ' CommonFunc.PlusNickName returns for the nickname.
                        _TabPageManagerTo(_IndexTabOfBackupTo).Text = _SettingMain.tSeparateFile(_IndexTabOfBackupTo).BackupToFolder & strNickName

                        Call SetButtonSet2(enmPageTo.Confirm)

                        _TabPageManagerTo.ChangeAllVisible()
                        ' After all tabs are shown again, the edited tab is reselected so the user
                        ' stays on it.
                        _TabPageManagerTo.SelectedIndex = _IndexTabOfBackupTo

                        ' frmStartup is notified only when the matching separate settings entry
                        ' has a file name.
                        If _SettingsSeparate(_IndexTabOfBackupTo).FileName <> "" Then
                            frmStartup.SendWRF(_IndexTabOfBackupTo, False, False)
                        End If
                    End If

                Case enmPageTo.Add1  '設定中（バックアップ設定要求）
                    tmrWatch.Enabled = False

                    ' Moving from Add1 to Add2 only happens if the new panel accepts the page
                    ' change. The timer was already stopped above.
                    If _SetBackupTo(_SetBackupTo.Count - 1).SelectedPage(enmPageTo.Add2, False) = False Then Return
                    Call SetButtonSet2(enmPageTo.Add2)

                    ProgressStep1.StepUp()

                ' Add2 checks that the chosen folder is not already a destination, then clears any
                ' old backup data found there.
                Case enmPageTo.Add2     '設定中
                    Dim j As Integer
                    '同一のバックアップ先が既に使用されていないか確認
                    For j = 0 To _SetBackupTo.Count - 2
                        If _SettingMain.tSeparateFile(j).BackupToFolder = _SetBackupTo(_SetBackupTo.Count - 1).GetPathTo Then
                            MessageBox.Show(Me, "すでに同一のバックアップ先がバックアップ先として使用されています。" & vbCrLf & "別のフォルダか、ドライブを選択して下さい。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return
                        End If
                    Next

                    '既存データのフォルダ
                    Dim strOldBackup As String = System.IO.Path.Combine(_SetBackupTo(_SetBackupTo.Count - 1).GetPathTo, "RI")
                    strOldBackup = System.IO.Path.Combine(strOldBackup, Environment.UserName)
                    If System.IO.Directory.Exists(strOldBackup) AndAlso MessageBox.Show(Me, "バックアップデータが存在します。" & vbCrLf & "以前のデータは削除されます。", "AirBack 注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then Return

                    ' DoEvents lets the form repaint after the dialog closes, before the deletion,
                    ' which may take a while, starts.
                    Application.DoEvents()

                    If System.IO.Directory.Exists(strOldBackup) Then
                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Reflection.MethodInfo.GetCurrentMethod.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", "通常既存バックアップ削除実行", "", "")
                        ' If deleting the old data fails, the wizard stays on Add2.
                        If Not DeleteOldBackup(strOldBackup, Me, False, False) Then Return
                    End If

                    If _SetBackupTo(_SetBackupTo.Count - 1).SelectedPage(enmPageTo.Add3, False) = False Then Return
                    Call SetButtonSet2(enmPageTo.Add3)

                    ProgressStep1.StepUp()

                Case enmPageTo.Add3     '設定中
                    If _SetBackupTo(_SetBackupTo.Count - 1).SelectedPage(enmPageTo.Add4, False) = False Then Return
                    Call SetButtonSet2(enmPageTo.Add4)

                    ProgressStep1.StepUp()

                ' Add4 finishes the add: confirm, re-check that the folder still exists, append
                ' the entry, grow _SettingsSeparate to match, save, and rename the new tab.
                Case enmPageTo.Add4      'ドライブモード
                    If MessageBox.Show(Me, "バックアップ先の追加を行います。", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return

                    Dim NewData As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile = _SetBackupTo(_SetBackupTo.Count - 1).GetAddData

                    ' With no existing destinations, _SettingMain is initialized before the first
                    ' entry is added.
                    If _SettingMain.tSeparateFile Is Nothing OrElse _SettingMain.tSeparateFile.Count = 0 Then
                        _SettingMain.Initialize()
                    End If

                    ' The folder is checked again here because the removable media may have been
                    ' pulled out during the wizard; in that case the user stays on Add4.
                    If Not System.IO.Directory.Exists(CommonFunc.AddFolderSlash(NewData.BackupToFolder)) Then
                        MessageBox.Show(Me, "設定中にメディアが抜かれた可能性があります。", "AirBack 確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If

                    _SettingMain.AddSeparateFile(NewData)
                    _SettingMain.LogPath = _LogPath

                    ' ReDim Preserve keeps _SettingsSeparate the same length as tSeparateFile. For
                    ' example, 2 entries become 3, and the new element at index 2 is initialized
                    ' empty.
                    ReDim Preserve _SettingsSeparate(_SettingMain.tSeparateFile.Count - 1)
                    _SettingsSeparate(_SettingMain.tSeparateFile.Count - 1).Initialize()

                    _RdWrSettingFiles.Write(_SetPath, False, _SettingMain, _SettingsSeparate, -1)

                    _TabPageManagerTo.ChangeAllVisible()

                    Dim strAddNickName As String = CommonFunc.PlusNickName(NewData.Nickname)

                    ' The new tab has the same last index as the new panel, so the caption goes to
                    ' the tab just added.
                    _TabPageManagerTo(_SetBackupTo.Count - 1).Text = NewData.BackupToFolder & strAddNickName
                    _TabPageManagerTo.SelectedIndex = _TabPageManagerTo.Length - 1

                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, _SettingMain.tSeparateFile(_SetBackupTo.Count - 1).BackupToFolder, "バックアップ先情報追加", "", "")

                    _SetBackupTo(_SetBackupTo.Count - 1).SetChanged()

                    ' The progress bar is reset and hidden because the add wizard has ended.
                    ProgressStep1.StepInit()
                    ProgressStep1.Visible = False

                    Call SetButtonSet2(enmPageTo.Confirm)
                    ' This switches the panel of the selected tab, which is the new last tab, back
                    ' to Confirm. Its return value is not checked.
                    _SetBackupTo(TabBackupTo.SelectedIndex).SelectedPage(enmPageTo.Confirm, False)

                    MessageBox.Show(Me, "引き続きバックアップ元の設定を行ってください。", "AirBack 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1514]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Third button of the destination wizard: Delete from the main page, and Cancel during Edit,
    ''' Delete and Add.
    ''' </summary>
    Private Sub btnComm23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComm23.Click
        Dim i As Integer
        Try
            Select Case eButtonSet2
                Case enmPageTo.Confirm    'メイン画面
                    _IndexTabOfBackupTo = TabBackupTo.SelectedIndex

                    ' The button state becomes Delete before the panel is asked. A False from
                    ' SelectedPage therefore returns with the state already set to Delete and
                    ' every tab still visible.
                    Call SetButtonSet2(enmPageTo.Delete)
                    If _SetBackupTo(_IndexTabOfBackupTo).SelectedPage(enmPageTo.Delete, False) = False Then Return
                    _TabPageManagerTo.ChangeOneVisible(_IndexTabOfBackupTo)

                Case enmPageTo.Edit, enmPageTo.Delete
                    ' Cancel resets every panel to Confirm, not only the one being edited or
                    ' deleted, so no panel is left on an edit page.
                    For i = 0 To _SetBackupTo.Count - 1
                        _SetBackupTo(i).SelectedPage(enmPageTo.Confirm, True)
                    Next

                    Call SetButtonSet2(enmPageTo.Confirm)
                    _TabPageManagerTo.ChangeAllVisible()

                    '-------------
                    _TabPageManagerTo.SelectedIndex = _IndexTabOfBackupTo
                    '-------------
                Case enmPageTo.Add1, enmPageTo.Add2, enmPageTo.Add3, enmPageTo.Add4
                    ' Cancelling an add removes the new panel and tab, then clears both
                    ' collections and the tab manager. It rebuilds them from
                    ' _SettingMain.tSeparateFile, so only saved destinations come back.
                    tmrWatch.Enabled = False

                    ' SelectedIndex points at the new entry here, because only its tab was visible
                    ' during the wizard.
                    _SetBackupTo.RemoveAt(TabBackupTo.SelectedIndex)
                    TabBackupTo.TabPages.Remove(TabBackupTo.SelectedTab)
                    _SetBackupTo.Clear()
                    TabBackupTo.TabPages.Clear()
                    _TabPageManagerTo.RemoveAllTabPage()

                    Call SetButtonSet2(enmPageTo.Confirm)
                    Call SetPanelBackupTo(_SetBackupTo, _SettingMain.tSeparateFile)
                    ProgressStep1.StepInit()
                    ProgressStep1.Visible = False
                    ' When no destination list exists at all, the edit and delete buttons are
                    ' disabled.
                    If _SettingMain.tSeparateFile Is Nothing = True Then
                        btnComm22.Enabled = False
                        btnComm23.Enabled = False
                    End If

            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1515]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "SetBackupFrom_コントロールボタン削除"
    ''' <summary>
    ''' Back button of the backup-source wizard for the source tab at _IndexTabOfBackupFrom. It
    ''' steps the page, the button state and ProgressStep2 back together.
    ''' </summary>
    Private Sub btnComm31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComm31.Click
        Dim ePage As enmPageFrom

        Try


            ' Each source page steps back exactly one page: Next2 to Next1, Next3 to Next2, Next4 to
            ' Next3, Next5 to Next4.
            Select Case eButtonSet3
                ' Next1 is the first page, so there is nowhere to go back to; the handler shows a
                ' message and exits.
                Case enmPageFrom.Next1
                    MsgBox("ありえない")
                    Exit Sub
                Case enmPageFrom.Next2
                    ePage = enmPageFrom.Next1
                Case enmPageFrom.Next3
                    ePage = enmPageFrom.Next2
                Case enmPageFrom.Next4
                    ePage = enmPageFrom.Next3
                Case enmPageFrom.Next5
                    ePage = enmPageFrom.Next4
            End Select

            ' If the source panel refuses the page change, the button state and ProgressStep2 are
            ' left unchanged.
            If _SetBackupFrom(_IndexTabOfBackupFrom).SelectedPage(ePage) = False Then Return

            Call SetButtonSet3(ePage)
            ProgressStep2.StepBack()


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1516]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
