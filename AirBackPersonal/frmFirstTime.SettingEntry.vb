Option Strict Off
Option Explicit On

Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports System.Reflection
Imports CommonVB.CommonFunc
Imports DispDriveInfo
Imports Microsoft.Win32

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each page value is one less than the number in its name, so ManagePanel1 is 0 and
    ''' ManagePanel10 is 9.
    ''' </summary>
    Private Enum enmPage
        ManagePanel1 = 0
        ManagePanel2 = 1
        ManagePanel3 = 2
        ManagePanel4 = 3
        ManagePanel5 = 4
        ManagePanel6 = 5
        ManagePanel7 = 6
        ManagePanel8 = 7
        ManagePanel9 = 8
        ManagePanel10 = 9
    End Enum

    ''' <summary>
    ''' Builds a fresh settings set with one backup destination from the wizard controls, stores a
    ''' password value in the registry and fills the per-source settings from TreeViewSelect. It
    ''' then optionally writes the media settings and main settings files and asks whether to back
    ''' up now. Returns True on success, or right after filling memory when isWithWriteFile is
    ''' False. Returns False when the media settings write fails. Any other error is rethrown as
    ''' ApplicationException with the method name appended.
    ''' </summary>
    Private Function EntrySettingData(Optional isWithWriteFile As Boolean = True) As Boolean
        'データのセット
        Try

            ' Leaves exactly one element, index 0, and drops any earlier ones; every later step in
            ' this method uses index 0.
            ReDim _SettingsSeparate(0)

            _SettingMain.Initialize()
            _SettingsSeparate(0).Initialize()

            Dim tSeparateFile As New typSeparateFile
            tSeparateFile.Initialize()
            ' Only the root of txtFolder is used, so the drive type can decide below how the RI
            ' reject folder path is formed.
            Dim drives As New System.IO.DriveInfo(System.IO.Path.GetPathRoot(txtFolder.Text))

            '起動復元管理
            tSeparateFile.BackupToFolder = txtFolder.Text.TrimEnd()
            ' Outside normal mode, nickname and comment keep their Initialize values, compression
            ' and encryption are off, and the passphrase is built from an empty string.
            If rdbNormal.Checked Then
                tSeparateFile.Nickname = txtNick.Text
                tSeparateFile.Comment = txtMemo.Text
                tSeparateFile.IsCompress = rdbCompression2.Checked
                tSeparateFile.IsEncryption = rdbEncryption2.Checked
                tSeparateFile.PassPhrase = DoEncryptPassphrase(txtPassphrase.Text)
            Else
                tSeparateFile.IsCompress = False
                tSeparateFile.IsEncryption = False
                tSeparateFile.PassPhrase = DoEncryptPassphrase("")
            End If
            ' yyyyMMddHHmmss gives 14 digits, so two calls within the same second on the same
            ' volume give the same name.
            tSeparateFile.FileName = DispDriveInfoOne.GetVolume & "_" & Now.ToString("yyyyMMddHHmmss") & ".cfg"
            _SettingsSeparate(0).FileName = tSeparateFile.FileName
            _SettingsSeparate(0).MediaType = DispDriveInfoOne.GetMediaType

            '管理クラスに追加
            _SettingMain.Initialize()
            _SettingMain.LogPath = _LogPath
            _SettingMain.AddSeparateFile(tSeparateFile)
            ' On a network drive, the reject folder is built from the UNC path found for the drive
            ' name instead of from the typed folder.
            If drives.DriveType = IO.DriveType.Network Then
                Dim UNCPathTemp As String = ""
                GetUNCPath(drives.Name, UNCPathTemp)
                _SettingMain.AddRejectFolder(System.IO.Path.Combine(UNCPathTemp, "RI"))
            Else
                _SettingMain.AddRejectFolder(System.IO.Path.Combine(txtFolder.Text, "RI"))
            End If

            'パスワードを保存する
            Dim regKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\RI\RX77C-110")
            Dim pwd As String = ""
            ' txtNewPassword is used only when both rdbNormal and rdbUsePass2 are checked;
            ' otherwise CalcMD5 gets an empty string, so some value is written whenever the key
            ' opens.
            If (rdbNormal.Checked And rdbUsePass2.Checked) Then
                pwd = CalcMD5(txtNewPassword.Text)
            Else
                pwd = CalcMD5("")
            End If
            ' When CreateSubKey returns Nothing, no value is stored and the method carries on.
            If Not regKey Is Nothing Then
                regKey.SetValue("PW", pwd)
                regKey.Close()
            End If

            '選択されている情報の詳細をセット
            SetInfoOfNodesToSet(TreeViewSelect.Nodes(0), _SettingsSeparate(0), True)

            ' SetInfoOfNodesToSet filled tSetting from the tree; each entry is edited on a
            ' CloneCopy and stored back as another copy.
            For sttNum = 0 To _SettingsSeparate(0).tSetting.Count - 1

                Dim tSetting As typSetting = _SettingsSeparate(0).tSetting(sttNum).CloneCopy

                '世代管理
                If rdbNormal.Checked Then
                    ' Index 0 stores 0 generations and index 1 takes the spinner value; any other
                    ' index leaves SaveGeneration as cloned. Outside normal mode the count is
                    ' fixed at 3, and DeleteMode and SecurityMode are left as cloned.
                    Select Case cmbGeneration.SelectedIndex
                        Case 0
                            tSetting.SaveGeneration = 0
                        Case 1
                            tSetting.SaveGeneration = CInt(Me.numUpDwGeneration.Value)
                    End Select
                    '削除方法
                    tSetting.DeleteMode = cmbDelMethod.SelectedIndex
                    'ファイル名の変換
                    Select Case cmbCnvFileName.SelectedIndex
                        Case 0
                            tSetting.SecurityMode = False
                        Case 1
                            tSetting.SecurityMode = True
                    End Select
                Else
                    tSetting.SaveGeneration = 3
                End If

                ' Sync kinds always end with DeleteMode 0, even when cmbDelMethod chose another
                ' value.
                If tSetting.BackupKind = enmBackupKind.OneSideSync Or tSetting.BackupKind = enmBackupKind.BothSideSync Then
                    tSetting.DeleteMode = 0
                End If

                _SettingsSeparate(0).tSetting(sttNum) = tSetting.CloneCopy

            Next
            ' Starts the update count at 1; the backup-source wizard in frmHome adds one on each
            ' later save.
            _SettingsSeparate(0).SepareteUpdate = 1

            ' With isWithWriteFile False, the data stays in memory only: no files, no restore
            ' program copy and no prompt.
            If Not isWithWriteFile Then Return True

            '設定ファイル書き込み
            Dim ErrMessage As String = ""
            ' Index 0 is the single separate file. On failure the error is only logged, and the
            ' copy, the main settings write and the prompt are all skipped.
            If Not _RdWrSettingFiles.WriteMediaSettings(0, _SettingMain, _SettingsSeparate, "RI", System.Environment.UserName, False, ErrMessage) Then
                _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ErrMessage, "", "")
                Return False
            End If
            ' Runs only after the media settings were written, and targets the RI folder under the
            ' destination.
            CopyAirBackRestore(System.IO.Path.Combine(_SettingMain.tSeparateFile(0).BackupToFolder, "RI"))
            _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, 0)

            'すぐにバックアップする場合
            If MessageBox.Show(Me, "今すぐバックアップしますか？", "AirBack 確認", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    System.Windows.Forms.DialogResult.Yes Then

                'すぐにバックアップ
                My.Forms.frmStartup.SendWRF(0, True, True)
            Else
                'ファイル作成のみ
                My.Forms.frmStartup.SendWRF(0, True, False)
            End If
            ' Both answers call SendWRF for index 0; the last argument is True only when the user
            ' chose Yes.
            Return True
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' DispDriveInfoを一旦解放
    ''' </summary>
    Private Sub ResetDispDriveControl()
        ' Each control is removed from the form, hidden and disposed before the list is cleared,
        ' so none is left on the form or in _DispDriveInfo.
        Try 'DispDriveInfoを一旦解放
            For nn As Integer = 0 To _DispDriveInfo.Count - 1
                Me.Controls.Remove(_DispDriveInfo(nn))
                _DispDriveInfo(nn).Visible = False
                _DispDriveInfo(nn).Dispose()
            Next
            _DispDriveInfo.Clear()
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' ノードの追加
    ''' </summary>
    Private Sub AddFolderNode(ByVal TreeViewTmp As TreeView, ByVal folderPath As String, ByVal IsChecked As Boolean)
        Dim pNodes() As TreeNode
        Dim pChildNodes() As TreeNode
        Try
            ' A folder that does not exist adds nothing and raises no error.
            If Not System.IO.Directory.Exists(folderPath) Then Exit Sub

            'ノードの追加
            pNodes = TreeViewTmp.Nodes(0).Nodes.Find(enmBackupKind.FolderAtc.ToString, False)
            ' The FolderAtc group node, keyed by the enum name, is created under the root only
            ' once and reused by later folders; image 7 marks the group and image 8 marks each
            ' folder.
            If pNodes.Length = 0 Then
                With TreeViewTmp.Nodes(0)
                    .Nodes.Add(enmBackupKind.FolderAtc.ToString, BackupKind(DumpBackupKind(enmBackupKind.FolderAtc)))
                    .Nodes(.Nodes.Count - 1).Checked = IsChecked
                    .Nodes(.Nodes.Count - 1).ImageIndex = 7
                    .Nodes(.Nodes.Count - 1).SelectedImageIndex = 7
                End With
            End If
            ' Lookup and insertion use the last node under the root, which is the group node just
            ' added when it was missing. Because the key is folderPath, adding the same path again
            ' is skipped and its check state is left unchanged.
            pChildNodes = TreeViewTmp.Nodes(0).Nodes(TreeViewTmp.Nodes(0).Nodes.Count - 1).Nodes.Find(folderPath, False)
            If pChildNodes.Length = 0 Then
                With TreeViewTmp.Nodes(0)
                    .Nodes(.Nodes.Count - 1).Nodes.Add(folderPath, folderPath)
                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).Checked = IsChecked
                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).ImageIndex = 8
                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = 8
                End With
            End If
            TreeViewTmp.Nodes(0).Nodes(TreeViewTmp.Nodes(0).Nodes.Count - 1).Expand()
        Catch ex As Exception
            ' The error is logged here and also rethrown, so the caller receives it too.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing array leaves the form unchanged. Otherwise the form switches to NORMAL mode,
    ''' enables folder browsing, swaps the welcome image and guide text, hides the vector button and
    ''' label, and redraws the tree.
    ''' </summary>
    Private Sub UserControlSupport_SetLKey(ByVal LKey() As String) Handles UserControlSupport.SetLKey
        If Not LKey Is Nothing Then
            _eModeAct = enmModeAct.NORMAL
            btnBrawseFolder.Enabled = True

            ' Replace removes every occurrence of "Lite" from the caption.
            Me.Text = Me.Text.Replace("Lite", "")
            ManagedPanel1.BackgroundImage = _imgWelcomSave
            lblGuide.Text = _txtMsgSave

            btnAccessVector.Enabled = False
            btnAccessVector.Visible = False
            lblVector.Enabled = False
            lblVector.Visible = False

            DispTreeView(TreeViewSelect, ImageListForTreeView, Nothing, False, False, True)

            ' Expands every node after the redraw, so the whole tree is visible.
            TreeViewSelect.ExpandAll()
        End If
    End Sub

End Class
