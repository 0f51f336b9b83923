Imports CommonVB
Imports ReadWriteSettingFiles
Imports AccessLog
Imports Microsoft.Win32
Imports System.IO
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    'Option ボタンイベント
    Private Sub btnAddDelExt_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
               Handles btnAddExt.Click, btnDelExt.Click
        ' The add and delete buttons share this handler, and the sender picks the branch. Only the
        ' list box is edited here. _SettingMain.RejectExtName is not rebuilt until the OK button
        ' of panel 5 copies the list across, so the change flag records a pending edit.
        Try
            Dim str As String
            Dim newExt As String
            Dim index As Integer

            Select Case True
                Case sender Is btnAddExt
                    '空文字を取り込ませない
                    If txtAddExt.Text.Trim = "" Then
                        Exit Sub
                    End If
                    ' Extensions are stored trimmed and lower-cased, so " .TXT " and ".txt" both
                    ' become ".txt". This lets the duplicate check below compare like with like.
                    newExt = txtAddExt.Text.Trim.ToLower
                    '既に登録されていないか？
                    For Each str In ListBoxExt.Items
                        If str = newExt Then Exit Sub
                    Next

                    ListBoxExt.Items.Add(newExt)
                    txtAddExt.Text = ""
                Case sender Is btnDelExt
                    ' SelectedIndex is -1 when no row is selected, so Delete then removes nothing.
                    ' The change flag is still set below.
                    index = ListBoxExt.SelectedIndex
                    If index >= 0 Then
                        ListBoxExt.Items.RemoveAt(index)
                    End If
            End Select
            ' Slot 0 of _isOptionChanged belongs to the common-1 panel. It is cleared again by
            ' btnOnPanel5_Click and by SetCommon1Data.
            _isOptionChanged(0) = True
        Catch ex As Exception
            ' Every handler here follows the same error pattern. It writes an ERR-level operation
            ' log with the form and method names, then shows the message in a box titled with the
            ' handler's own code.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1534]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Option ダイアログ処理
    Private Sub btnOpenFolderForLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles btnOpenFolderForMailerTemp.Click, btnOpenFolderForLog.Click
        ' One folder picker serves two text boxes, and the sender chooses both the prompt and the
        ' target box. Only the text box is filled here. The log path is committed by
        ' btnOnPanel7_Click and the mail work folder by btnOnPanel5_Click.
        Try
            Dim fdlg As New FolderBrowserDialog

            Select Case True
                Case sender Is btnOpenFolderForLog
                    fdlg.Description = "ログフォルダを指定してください。"
                Case sender Is btnOpenFolderForMailerTemp
                    fdlg.Description = "メールクライアント用のワークフォルダを指定してください。"
            End Select
            ' Rooting the browser at MyComputer lets the user pick a folder on any drive.
            fdlg.RootFolder = System.Environment.SpecialFolder.MyComputer

            ' On Cancel the text box keeps its current value.
            If fdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Select Case True
                    Case sender Is btnOpenFolderForLog
                        txtSaveLogPath.Text = fdlg.SelectedPath
                    Case sender Is btnOpenFolderForMailerTemp
                        txtMailTmpPath.Text = fdlg.SelectedPath
                End Select
            End If
            fdlg.Dispose()

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1535]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Option 共通1ボタン
    Private Sub btnOnPanel5_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
              Handles btnPanel5OK.Click, btnPanel5Cancel.Click, btnSetProxy.Click
        ' Handles panel 5. OK copies the controls into the settings and writes them, Cancel
        ' reloads the controls, and the proxy button edits the proxy settings. The change flag at
        ' the end is cleared only when a branch runs through to it. If the confirmation is
        ' cancelled or a media write fails, the handler exits first.
        Try
            Select Case True
                Case sender Is btnPanel5OK
                    If MessageBox.Show(Me, "適用しますか？", _
                                    "AirBack 確認", _
                                    MessageBoxButtons.OKCancel, _
                                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    ' Lets the form repaint after the confirmation box closes, before the slower
                    ' saving steps run.
                    Application.DoEvents()

                    '除外設定(ファイル隠し属性)
                    _SettingMain.IsRejectHideFile = chkBoxRejectHide.Checked
                    '1世代保存/複数世代選択
                    _SettingMain.IsOneGeneration = rdbGeneration1.Checked
                    '除外ファイル設定
                    _SettingMain.RejectExtName.Clear()
                    Dim str As String
                    ' RejectExtName was just cleared, so the stored list becomes exactly the list
                    ' box contents in the same order.
                    For Each str In ListBoxExt.Items
                        _SettingMain.RejectExtName.Add(str)
                    Next

                    Dim typWk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting = Nothing

                    ' The FAT time-stamp option is written into every source of every destination.
                    ' This keeps them equal, which matters because FirstSetting later reads the
                    ' option back from the first source only.
                    If _SettingsSeparate IsNot Nothing AndAlso _SettingsSeparate(0).tSetting IsNot Nothing Then
                        For ix1 As Integer = 0 To _SettingsSeparate.Length - 1
                            For ix2 As Integer = 0 To _SettingsSeparate(ix1).tSetting.Count - 1
                                ' Each setting is cloned, changed on the clone, and the changed
                                ' clone is stored back as a fresh clone in the same slot.
                                typWk = _SettingsSeparate(ix1).tSetting(ix2).CloneCopy

                                'ファイルの日付をFAT32基準にするか否か
                                typWk.SetTimeStampFAT(chkBoxTimeStampFAT.Checked)

                                _SettingsSeparate(ix1).tSetting(ix2) = typWk.CloneCopy
                            Next
                        Next
                    End If

                    ' The mail work folder goes to _TmpPath and to the ini file beside the
                    ' settings. The ini name is the executable's base name plus ".ini", so
                    ' "Foo.exe" uses "Foo.ini" in _SetPath, under section Folder, key Temp.
                    _TmpPath = txtMailTmpPath.Text

                    'AirBackのテンポラリを設定にする
                    Dim ini As String = IO.Path.Combine(_SetPath, IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
                    WriteToIni(ini, "Folder", "Temp", _TmpPath)

                    Dim msg As String = ""
                    ' There is one WriteMediaSettings call per destination index. The first False
                    ' result logs msg and leaves. That skips the later destinations, the Write to
                    ' _SetPath, SendWRF and clearing the flag, and no message box is shown.
                    For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                        If _RdWrSettingFiles.WriteMediaSettings(ix, _SettingMain, _SettingsSeparate, "RI", System.Environment.UserName, False, msg) = False Then
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", msg, "", "")
                            Exit Sub
                        End If
                    Next

                    ' Runs only after every per-destination write succeeded. It passes True and
                    ' index -1, where btnOnPanel6_Click passes False.
                    _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, -1)

                    'メインフォームへユーザー設定のファイルが更新された旨を送る(コメンドなしなので変更なし)
                    frmStartup.SendWRF(_IndexTabOfBackupFrom, False, False)

                    ' Logs the completed apply at INFORMATION level, after the files were written
                    ' and the startup form was notified.
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(共通設定)設定", "", "")
                Case sender Is btnPanel5Cancel
                    ' Cancel discards unsaved edits by reloading the controls from _SettingMain,
                    ' _TmpPath and the first source.
                    SetCommon1Data()
                Case sender Is btnSetProxy
                    Dim proxyUser As String = ""
                    Dim proxyPass As String = ""
                    Dim proxyHost As String = ""
                    Dim isUseIESetting As Boolean = False
                    ' Proxy values are read from My.Settings into the ByRef locals and shown in
                    ' the dialog. They are saved back only when the dialog returns True.
                    GetSettingProxy(My.Settings, proxyUser, proxyPass, proxyHost, isUseIESetting)

                    If UserControlSupport.SetProxy(Me, proxyUser, proxyPass, proxyHost, isUseIESetting) = True Then
                        SaveSettingProxy(proxyUser, proxyPass, proxyHost, isUseIESetting, My.Settings) '中でコピーを行っている
                    End If

            End Select
            ' This line is reached by all three branches, including the proxy button.
            _isOptionChanged(0) = False

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1536]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Option 共通3(Performance)ボタン
    Private Sub btnOnPanel7_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
               Handles btnPanel7OK.Click, btnPanel7Cancel.Click
        ' Handles panel 7 (performance and logs). OK sends the log folder and level to the ini
        ' file and the logger, the save interval to _SettingMain, and speed and auto-completer
        ' into every source. It then writes the settings files. Cancel reloads the controls, and
        ' slot 3 of the change flags belongs to this panel.
        Try
            Dim ini As String
            Dim typWk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting

            Select Case True
                Case sender Is btnPanel7OK
                    If MessageBox.Show(Me, "適用しますか？", _
                                        "AirBack 確認", _
                                        MessageBoxButtons.OKCancel, _
                                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    ' Lets the form repaint after the confirmation box closes, before the settings
                    ' are written.
                    Application.DoEvents()

                    _LogPath = txtSaveLogPath.Text
                    _LogLv = TrackBarLv.Value
                    ' The logger is given the new folder before any settings file is written.
                    _AccessLog.ChgLogPath = _LogPath

                    ini = IO.Path.Combine(_SetPath, IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
                    WriteToIni(ini, "Folder", "Log", _LogPath)
                    ' The level is stored as its integer text. A trackbar at 3 writes "3" under
                    ' Logging, Level.
                    WriteToIni(ini, "Logging", "Level", _LogLv.ToString)

                    _LogPath = txtSaveLogPath.Text
                    _SettingMain.LogPath = txtSaveLogPath.Text
                    ' SaveLogInterval decides how many days SetLogDays lists on the log pages. A
                    ' value of 7 gives today and the six days before.
                    _SettingMain.SaveLogInterval = Convert.ToInt32(nudSaveInterval.Value)

                    typWk = Nothing

                    'Performance
                    If _SettingsSeparate IsNot Nothing AndAlso _SettingsSeparate(0).tSetting IsNot Nothing Then
                        For ix1 As Integer = 0 To _SettingsSeparate.Length - 1
                            For ix2 As Integer = 0 To _SettingsSeparate(ix1).tSetting.Count - 1
                                typWk = _SettingsSeparate(ix1).tSetting(ix2).CloneCopy

                                ' CUShort throws OverflowException outside 0 to 65535. The
                                ' trackbars' ranges must stay inside that span, or the Catch below
                                ' reports the error.
                                typWk.SetBackupSpeed(CUShort(TrackBarSpeed.Value))
                                typWk.SetAutoCompleter(CUShort(TrackBarAutoCompleter.Value))
                                _SettingsSeparate(ix1).tSetting(ix2) = typWk.CloneCopy
                            Next
                        Next
                    End If

                    Dim msg As String = ""
                    For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                        ' This follows the same stop-at-first-failure rule as panel 5. A failure
                        ' leaves the earlier destinations written and skips the main Write,
                        ' SendWRF and clearing the flag.
                        If _RdWrSettingFiles.WriteMediaSettings(ix, _SettingMain, _SettingsSeparate, "RI", System.Environment.UserName, False, msg) = False Then
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", msg, "", "")
                            Exit Sub
                        End If
                    Next

                    _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, -1)

                    'メインフォームへユーザー設定のファイルが更新された旨を送る(コメンドなしなので変更なし)
                    frmStartup.SendWRF(_IndexTabOfBackupFrom, False, False)

                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(パフォーマンス)設定", "", "")
                Case sender Is btnPanel7Cancel
                    SetCommon3Data()
            End Select
            _isOptionChanged(3) = False

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1537]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Option セキュリティタブ - OKボタン
    Private Sub btnPanel6OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel6OK.Click
        ' Changes the security password. The stored value is the CalcMD5 text of the password,
        ' kept as value PW under a current-user registry key. The old password must hash to the
        ' stored text, the two new entries must match, and the user must confirm. Only then is the
        ' hash of the new password written and the boxes cleared.
        Try
            Dim reg As RegistryKey
            Dim strPw As String = ""
            Dim strRegPass As String
            Dim strOpPass As String

            reg = Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-110", False)
            If reg IsNot Nothing Then
                strPw = CStr(reg.GetValue("PW", ""))
                reg.Close()
            End If
            ' A missing key or an empty PW value is treated as the hash of an empty password. With
            ' no password set, the old-password box must be left empty to pass.
            If strPw = "" Then
                'パスワードは16進数の文字列型
                strRegPass = CommonVB.CommonFunc.CalcMD5("")
            Else
                strRegPass = strPw
            End If
            ' The check compares hash texts, so CalcMD5 must return the same text form that was
            ' stored, described as a hex string.
            strOpPass = CommonVB.CommonFunc.CalcMD5(txtOldPassword.Text)

            '入力した旧パスワードが一致しないか？
            If strRegPass <> strOpPass Then
                MessageBox.Show(Me, "セキュリティパスワードが一致しません。", _
                                               "AirBack 注意", _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation)
                ' Focus returns to the box that failed, and nothing is written.
                txtOldPassword.Focus()
                Exit Sub
            End If
            '確認用パスワードの一致を確認する
            If txtNewPassword.Text <> txtNewPasswordR.Text Then
                MessageBox.Show(Me, "新しいパスワードと確認用パスワードが一致しません。", _
                                               "AirBack 注意", _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation)
                txtNewPassword.Focus()
                Exit Sub
            End If

            If MessageBox.Show(Me, "登録しますか？", _
                                "AirBack 確認", _
                                MessageBoxButtons.OKCancel, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Application.DoEvents()


            'パスワードは16進数の文字列型なのでStringとして扱う
            strRegPass = CommonVB.CommonFunc.CalcMD5(txtNewPassword.Text)
            ' CreateSubKey opens the key for writing, or creates it when it is missing. An empty
            ' new password stores the same hash that a missing value is treated as.
            reg = Registry.CurrentUser.CreateSubKey("Software\RI\RX77C-110")
            If reg IsNot Nothing Then
                reg.SetValue("PW", strRegPass)
                reg.Close()
            End If

            txtOldPassword.Text = ""
            txtNewPassword.Text = ""
            txtNewPasswordR.Text = ""

            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(セキュリティ設定)設定", "", "")
            ' Slot 1 of the change flags belongs to the security password.
            _isOptionChanged(1) = False

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1538]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '共通4(Mailer)タブ適用ボタン
    Private Sub btnOnPanel6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel6Apply.Click, btnPanel6Cancel.Click
        ' Sets the backup file icon. Apply needs exactly one selected row: its Tag (an extension)
        ' goes to RelationExt and its associated executable becomes the icon source. Cancel goes
        ' back to ".abk" and this executable. Both branches then write the registry value and the
        ' settings files, clear slot 2 and tell the user about the restart.
        Try
            Dim item As ListViewItem
            Dim str As String = ""
            Dim isSelected As Boolean

            Select Case True
                Case sender Is btnPanel6Apply
                    If ListViewIcon.SelectedItems Is Nothing OrElse ListViewIcon.SelectedItems.Count <> 1 Then
                        MessageBox.Show(Me, "選択されていません。", _
                                        "AirBack 注意", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    'Listの選択行インデックスのアイコンへ変更
                    isSelected = False
                    item = Nothing
                    ' Only the first selected item is used. The count was checked to be exactly 1
                    ' above.
                    For Each item In ListViewIcon.SelectedItems
                        isSelected = True
                        Exit For
                    Next

                    If isSelected Then
                        ' This depends on row i of ListViewIcon having image i in ImageSelectIcon.
                        picCurrentIcon.Image = ImageSelectIcon.Images(item.Index)
                        _SettingMain.RelationExt = item.Tag.ToString

                        'アプリケーションのパスを取得
                        str = CommonVB.CommonFunc.FindAssociatedExecutableFile(item.Tag.ToString)
                    End If

                Case sender Is btnPanel6Cancel
                    _SettingMain.RelationExt = ".abk"
                    picCurrentIcon.Image = CommonVB.CommonFunc.GetIconImage(".abk", My.Resources.AirBackIcon.ToBitmap, True)
                    str = Application.ExecutablePath
            End Select
            ' The registry text is built by concatenation. With str = "C:\App\a.exe" the argument
            ' is: SOFTWARE\Classes\AirBack.Document\DefaultIcon default \""C:\App\a.exe,0"\" (icon
            ' index 0 of that file).
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(アイコン設定)設定", "", "")
            'setting registry
            frmStartup.SetHKLMValueToRegistry("SOFTWARE\Classes\AirBack.Document\DefaultIcon default \" + ControlChars.Quote + ControlChars.Quote + _
                                                    str + ",0" + ControlChars.Quote + "\" + ControlChars.Quote)

            ' The per-destination write passes True here, where the other panels pass False. The
            ' same rule applies: the first failure logs and leaves before the main Write, the flag
            ' and the message.
            Dim msg As String = ""
            For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                If _RdWrSettingFiles.WriteMediaSettings(ix, _SettingMain, _SettingsSeparate, "RI", System.Environment.UserName, True, msg) = False Then
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", msg, "", "")
                    Exit Sub
                End If
            Next

            ' Runs after every media write succeeded. It passes False where the other panels pass
            ' True.
            _RdWrSettingFiles.Write(_SetPath, False, _SettingMain, _SettingsSeparate, -1)
            _isOptionChanged(2) = False

            ' The new icon only shows after Windows restarts or the user logs in again, so the
            ' user is told so.
            MessageBox.Show(Me, "Windowsの再起動または再ログインすると、" + Microsoft.VisualBasic.vbCrLf + _
                                   "指定されたアイコンに変わります。", _
                            "AirBack 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1539]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'バックアップログ１つ古いor新しいボタン
    Private Sub btnPanel7PrevNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel7Next.Click, btnPanel7Prev.Click
        ' Paging buttons of the backup-log page. Both end in a change of cmbPanel7SelectDay's
        ' index, and its SelectedIndexChanged handler redraws the log.
        Try
            Select Case True
                Case sender Is btnPanel7Prev
                    ProcCommPrev(btnPanel7Prev, btnPanel7Next, cmbPanel7SelectDay)
                Case sender Is btnPanel7Next
                    ProcCommNext(btnPanel7Next, btnPanel7Prev, cmbPanel7SelectDay)
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1540]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'バックアップログコンボボックス変更
    Private Sub cmbPanel7SelectDay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPanel7SelectDay.SelectedIndexChanged
        ' Items hold "yyyy/MM/dd" text written by SetLogDays, and CDate turns the selected text
        ' back into a Date. This event also fires when SetLogDays selects today and when the
        ' paging buttons move.
        DispLogBackupOrRestore(CommonVB.CommonFunc.enmLogMode.Backup, CDate(cmbPanel7SelectDay.Items(cmbPanel7SelectDay.SelectedIndex)))
    End Sub

    'リストアログ１つ古いor新しいボタン
    Private Sub btnPanel8PrevNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel8Next.Click, btnPanel8Prev.Click
        ' Paging buttons of the restore-log page. They work like panel 7 and drive
        ' cmbPanel8SelectDay.
        Try
            Select Case True
                Case sender Is btnPanel8Prev
                    ProcCommPrev(btnPanel8Prev, btnPanel8Next, cmbPanel8SelectDay)
                Case sender Is btnPanel8Next
                    ProcCommNext(btnPanel8Next, btnPanel8Prev, cmbPanel8SelectDay)
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1541]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'リストアログコンボボックス変更
    Private Sub cmbPanel8SelectDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPanel8SelectDay.SelectedIndexChanged
        ' This is the restore counterpart of the panel 7 handler. It redraws every restore monitor
        ' for the chosen day.
        DispLogBackupOrRestore(CommonVB.CommonFunc.enmLogMode.Restore, CDate(cmbPanel8SelectDay.Items(cmbPanel8SelectDay.SelectedIndex)))
    End Sub

    'バックアップ操作ログ１つ古いor新しいボタン
    Private Sub btnPanel9PrevNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel9Next.Click, btnPanel9Prev.Click
        ' Paging buttons of the operation-log page, driving cmbPanel9SelectDay.
        Try
            Select Case True
                Case sender Is btnPanel9Prev
                    ProcCommPrev(btnPanel9Prev, btnPanel9Next, cmbPanel9SelectDay)
                Case sender Is btnPanel9Next
                    ProcCommNext(btnPanel9Next, btnPanel9Prev, cmbPanel9SelectDay)
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1542]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'バックアップ操作ログコンボボックス変更
    Private Sub cmbPanel9SelectDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPanel9SelectDay.SelectedIndexChanged
        ' The operation log is drawn straight into ListViewPanel9 instead of per-destination
        ' monitors.
        DispLogOperation(CDate(cmbPanel9SelectDay.Items(cmbPanel9SelectDay.SelectedIndex)), ListViewPanel9)
    End Sub

End Class
