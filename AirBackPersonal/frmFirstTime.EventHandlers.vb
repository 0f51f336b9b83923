' Handles the controls of a multi-page first-run setup wizard and switches which page panel is
' shown. The Next/Prev handler moves the shared _ePage field with GetNextPage and GetPrevPage,
' then calls ChangePanel, which maps that value onto PanelManager.SelectedPanel. When the page
' after the current one would be ManagePanel1, Next finishes instead: it checks the destination
' folder, saves settings, runs a read/write check dialog, removes earlier backup data under
' RI\<user name>, saves again and closes the form. Other handlers enable, disable or clear inputs,
' keep the source-folder tree's checks consistent, and watch for drive changes. Most handlers log
' errors to _AccessLog and show them with an error code; some rethrow as ApplicationException
' instead.
Option Explicit On
Option Strict On

Imports CommonVB.CommonFunc
Imports PanelController.PanelDisplay

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

#Region " イベントハンドラ "

    ''' <summary>
    ''' Shared by both buttons; sender decides the direction. Next validates the current page first,
    ''' while Prev never validates. Both paths end at ChangePanel, except the finish path, which
    ''' returns early because the form is already closed.
    ''' </summary>
    Private Sub btnPrevNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click, btnPrev.Click
        Try
            Select Case True
                Case sender Is btnNext
                    ' A page whose content is rejected leaves _ePage unchanged, so the same panel
                    ' stays on screen.
                    If Not CheckPageContent(_ePage) Then Exit Sub
                    btnPrev.Enabled = True
                    btnPrev.Visible = True
                    btnNext.Enabled = True
                    ' A next page of ManagePanel1 is treated as the finish step: settings are
                    ' committed and the form closes instead of advancing.
                    If GetNextPage(_ePage) = enmPage.ManagePanel1 Then
                        ' The destination may have been on removable media. It is checked again
                        ' here because it could be gone since it was chosen.
                        If Not System.IO.Directory.Exists(txtFolder.Text) Then
                            MessageBox.Show(Me, "設定中にメディアが抜かれた可能性があります。", "AirBack 確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        ' EntrySettingData runs twice: with False before the read/write test, and
                        ' with True after old backup data is removed. A False result from either
                        ' call aborts the finish.
                        If Not EntrySettingData(False) Then Exit Sub
                        '接続試験
                        Dim WorkCont As New dlgCheckReadWrite(Me, _SettingMain.tSeparateFile(0).BackupToFolder, _SettingsSeparate(0))
                        Dim WorkRicode As System.Windows.Forms.DialogResult = WorkCont.ShowDialog
                        ' A form shown with ShowDialog is not disposed when it closes, so it is
                        ' disposed here once its result has been read.
                        WorkCont.Dispose()
                        ' Cancel aborts. Any other result still needs the user's Yes before
                        ' anything is deleted.
                        If WorkRicode = DialogResult.Cancel Then
                            Exit Sub
                        Else
                            If Windows.Forms.MessageBox.Show(Me, "設定を登録しますか？", "AirBack 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                        End If

                        ' Lets pending paint messages run after the dialogs close, before the wait
                        ' cursor and the deletion start. The Finally block restores the cursor on
                        ' every exit.
                        System.Windows.Forms.Application.DoEvents()
                        Me.Cursor = Cursors.WaitCursor

                        '既存のバックアップデータを削除する
                        Dim WorkPath As String = System.IO.Path.Combine(txtFolder.Text, "RI")
                        WorkPath = System.IO.Path.Combine(WorkPath, System.Environment.UserName)
' Retry point. If the folder still exists after deletion, OK loops back and deletes again, while
' Cancel abandons the finish.
lblRetry:
                        ' Deletion is attempted only when the folder exists, and each attempt is
                        ' logged first.
                        If System.IO.Directory.Exists(AddFolderSlash(WorkPath)) Then
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                                System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                                "初回ウィザード既存バックアップ削除実行", "", "")
                            'バックアップデータ削除
                            DeleteOldBackup(WorkPath, Me, False, False)
                        End If
                        ' This second existence check catches a deletion that left the folder in
                        ' place.
                        If System.IO.Directory.Exists(AddFolderSlash(WorkPath)) Then
                            If MessageBox.Show(Me, "以前のバックアップデータが存在してるので削除します。" & vbCrLf & _
                                                "設定の登録を継続する場合は[OK]を、中止する場合は[キャンセル]を押してください。", "AirBack 確認", _
                                                 MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                                GoTo lblRetry
                            Else
                                Exit Sub
                            End If
                        End If

                        ' The second save runs only once the old backup folder is gone.
                        If Not EntrySettingData(True) Then
                            Exit Sub
                        End If

                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                          Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                          "初回設定ウィザード完了", "", "")
                        ' Set before Me.Close, so the flag already reads True while the form is
                        ' closing.
                        _IsFinalSetted = True

                        '設定完了時の処理を行う
                        frmStartup.MakeFingerPrint()

                        ' Close does not end this method, so the startup form's menus are still
                        ' updated below.
                        Me.Close()

                        ' The tray menu items are relabelled only in NORMAL mode, but the context
                        ' menu is enabled in every mode.
                        If _eModeAct = enmModeAct.NORMAL Then
                            frmStartup.ToolStripMenuItemOpen.Text = "Air Back Personal を開く(&O)"
                            frmStartup.ToolStripMenuItemEnd.Text = "Air Back Personal の終了(&X)"
                        End If
                        frmStartup.ContextMenuStripAirBack.Enabled = True

                        ' Skips ChangePanel at the bottom, because the wizard has closed.
                        Exit Sub
                    Else
                        ' On the move to ManagePanel6, existing data under RI\<user name> triggers
                        ' a warning first. Cancel keeps the wizard on the current page. Both
                        ' branches then advance in the same way.
                        If GetNextPage(_ePage) = enmPage.ManagePanel6 Then
                            If System.IO.Directory.Exists(AddFolderSlash(System.IO.Path.Combine(System.IO.Path.Combine(txtFolder.Text, "RI"), System.Environment.UserName))) Then
                                If MessageBox.Show(Me, "バックアップデータが存在します。" & vbCrLf & _
                                                    "以前のデータは削除されます。", "AirBack 注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                                    Exit Sub
                                End If
                            End If
                            _ePage = GetNextPage(_ePage, True)
                        Else
                            _ePage = GetNextPage(_ePage, True)
                        End If
                    End If

                ' Prev hides its own button when the target page is ManagePanel1, so the first
                ' page shows no back button.
                Case sender Is btnPrev
                    If GetPrevPage(_ePage) = enmPage.ManagePanel1 Then
                        btnPrev.Enabled = False
                        btnPrev.Visible = False
                    Else
                        btnPrev.Enabled = True
                        btnPrev.Visible = True
                        btnNext.Enabled = True
                    End If
                    _ePage = GetPrevPage(_ePage, True)
            End Select

            ' Shows the panel for the _ePage value chosen above. If an earlier step exited, the
            ' panel is unchanged.
            ChangePanel(_ePage)
        Catch ex As Exception
            ' Any failure in the flow is logged and shown with code M1403. The wizard stays open
            ' on its current page.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1403]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including the Exit Sub paths, so the wait cursor set during
            ' finishing never sticks.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the backup destination, starting from the folder currently typed. A
    ''' folder rejected by CheckDriveCanNotUse leaves txtFolder unchanged.
    ''' </summary>
    Private Sub btnRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefer.Click
        Try
            Using DialogCont As New FolderBrowserDialog
                With DialogCont
                    .RootFolder = System.Environment.SpecialFolder.MyComputer
                    .SelectedPath = txtFolder.Text
                    .ShowNewFolderButton = True
                    .Description = "バックアップ先フォルダを指定してください"

                    If .ShowDialog = DialogResult.OK Then
                        If Not CheckDriveCanNotUse(.SelectedPath) Then
                            Exit Sub
                        End If

                        txtFolder.Text = .SelectedPath

                        ' The nickname is filled with the chosen path only when the user has not
                        ' typed one.
                        If txtNick.Text = "" Then
                            txtNick.Text = .SelectedPath
                        End If
                        ' The drive display is reassigned only when its drive changes. For
                        ' example, choosing F:\Data while E:\ is shown sets it to F:\.
                        If DispDriveInfoOne.GetLogicalDrive() <> System.IO.Path.GetPathRoot(.SelectedPath) Then
                            DispDriveInfoOne.SetDriveName(True) = System.IO.Path.GetPathRoot(.SelectedPath)
                        End If
                    End If
                End With
            End Using
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1404]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks (Select) or unchecks (Release) the whole source tree. Setting Checked from code
    ''' raises AfterCheck with an Action that the AfterCheck handler ignores, so CheckNodes
    ''' propagates the state to the descendants explicitly.
    ''' </summary>
    Private Sub btnSelectRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click, btnSelect.Click
        Try
            Dim bChecked2 As Boolean = False

            Select Case True
                Case sender Is btnSelect
                    bChecked2 = True
                Case sender Is btnRelease
                    bChecked2 = False
            End Select
            Me.TreeViewSelect.Nodes(0).Checked = bChecked2

            CheckNodes(TreeViewSelect.Nodes(0), bChecked2)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1405]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both radio buttons on a switch, once for the one losing its check
    ''' and once for the one gaining it. The Checked test makes only the newly checked button act.
    ''' Easy mode stores EasyForm, disables four progress labels and clears the nickname, lblDisp74
    ''' and folder. Normal mode re-enables the labels but does not restore the cleared text.
    ''' </summary>
    Private Sub rdbComm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEasy.CheckedChanged, rdbNormal.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbEasy AndAlso Me.rdbEasy.Checked = True
                    My.Settings.ActMode = enmActFrm.EasyForm
                    lblProgress5.Enabled = False
                    lblProgress7.Enabled = False
                    lblProgress8.Enabled = False
                    lblProgress9.Enabled = False
                    txtNick.Text = ""
                    lblDisp74.Text = ""
                    txtFolder.Text = ""
                Case sender Is rdbNormal AndAlso Me.rdbNormal.Checked = True
                    My.Settings.ActMode = enmActFrm.HomeForm
                    lblProgress5.Enabled = True
                    lblProgress7.Enabled = True
                    lblProgress8.Enabled = True
                    lblProgress9.Enabled = True
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1406]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only keyboard and mouse checks are handled. The check changes made by ChgNodesChecked and
    ''' ChgParentNodeChecked raise AfterCheck again with other Action values, and this test stops
    ''' that recursion. Descendants are updated before ancestors.
    ''' </summary>
    Private Sub TreeViewSelect_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterCheck
        Try
            If e.Action <> TreeViewAction.ByKeyboard And e.Action <> TreeViewAction.ByMouse Then Exit Sub

            ChgNodesChecked(e.Node)
            ChgParentNodeChecked(e.Node)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1407]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the node whose text equals the FolderAtc kind name changes image, to index 8 when
    ''' collapsed. AfterExpand sets 7.
    ''' </summary>
    Private Sub TreeViewSelect_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterCollapse
        Try
            If e.Node.Text = BackupKind(DumpBackupKind(enmBackupKind.FolderAtc)) Then
                e.Node.ImageIndex = 8
                e.Node.SelectedImageIndex = 8
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1408]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors AfterCollapse: the same node gets image index 7 when expanded.
    ''' </summary>
    Private Sub TreeViewSelect_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewSelect.AfterExpand
        Try
            If e.Node.Text = BackupKind(DumpBackupKind(enmBackupKind.FolderAtc)) Then
                e.Node.ImageIndex = 7
                e.Node.SelectedImageIndex = 7
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1409]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both operands of And are evaluated, but the outcome matches AndAlso here. Option 1 disables
    ''' and empties both password boxes, and option 2 only re-enables them, leaving them blank.
    ''' </summary>
    Private Sub rdbUsePass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbUsePass2.CheckedChanged, rdbUsePass1.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbUsePass1 And rdbUsePass1.Checked = True
                    lblFix51.Enabled = False
                    lblFix52.Enabled = False
                    txtNewPassword.Enabled = False
                    txtNewPasswordR.Enabled = False
                    txtNewPassword.Text = ""
                    txtNewPasswordR.Text = ""
                Case sender Is rdbUsePass2 And rdbUsePass2.Checked = True
                    lblFix51.Enabled = True
                    lblFix52.Enabled = True
                    txtNewPassword.Enabled = True
                    txtNewPasswordR.Enabled = True
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1410]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try, so any exception goes to the caller. Option 1 locks and empties the passphrase
    ''' and re-entry boxes, and option 2 unlocks them empty.
    ''' </summary>
    Private Sub rdbEncryption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEncryption2.CheckedChanged, rdbEncryption1.CheckedChanged
        Select Case True
            Case sender Is rdbEncryption1 AndAlso rdbEncryption1.Checked = True
                txtPassphrase.Enabled = False
                txtPassphrase.ReadOnly = True
                txtReEnter.Enabled = False
                txtReEnter.ReadOnly = True
                lblFix73.Enabled = False
                lblFixAdd34.Enabled = False
                txtPassphrase.Text = ""
                txtReEnter.Text = ""
            Case sender Is rdbEncryption2 AndAlso rdbEncryption2.Checked = True
                txtPassphrase.Enabled = True
                txtPassphrase.ReadOnly = False
                txtReEnter.Enabled = True
                txtReEnter.ReadOnly = False
                lblFix73.Enabled = True
                lblFixAdd34.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 hides the generation count and its label. Any other index, including -1 with no
    ''' selection, shows them.
    ''' </summary>
    Private Sub cmbGeneration_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGeneration.SelectedIndexChanged
        If cmbGeneration.SelectedIndex = 0 Then
            numUpDwGeneration.Enabled = False
            numUpDwGeneration.Visible = False
            lblFix82.Visible = False
        Else
            numUpDwGeneration.Enabled = True
            numUpDwGeneration.Visible = True
            lblFix82.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Picks a backup source folder, turns it into the text to add in txtFolderPath, then hands off
    ''' to btnAddFolder_Click. A UNC path is kept as is, local drives are checked against forbidden
    ''' locations, and mapped network drives are rewritten as UNC paths.
    ''' </summary>
    Private Sub btnBrawseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrawseFolder.Click
        Dim fbd As New System.Windows.Forms.FolderBrowserDialog

        Try
            With fbd
                .ShowNewFolderButton = False
                .Description = "任意のフォルダを指定して下さい"
                .RootFolder = System.Environment.SpecialFolder.Desktop
                ' Cleared first because the ShowDialog result is not checked. An empty path
                ' afterwards means nothing was chosen, and txtFolderPath then keeps its previous
                ' text.
                .SelectedPath = ""
                .ShowDialog(Me)
                If .SelectedPath = "" Then
                    '選択されたドライブはUNC？
                ElseIf .SelectedPath.Substring(0, 2) = "\\" Then
                    ' A path starting with \\ is already UNC and needs no drive check.
                    txtFolderPath.Text = .SelectedPath
                Else
                    'UNCではない。
                    Dim strDriveName As String = System.IO.Path.GetPathRoot(.SelectedPath)
                    ' DriveInfo is built from the path root, for example C:\ for C:\Users\Docs.
                    Dim dri As New System.IO.DriveInfo(strDriveName)
                    Dim strUNC As String = ""
                    '選択されたドライブタイプは？
                    If dri.Name.ToUpper = "A:\" Or dri.Name.ToUpper = "B:\" _
                    Or dri.DriveType = IO.DriveType.NoRootDirectory Or dri.DriveType = IO.DriveType.CDRom Then
                        'フロッピードライブ/光学ディスク
                        MessageBox.Show(Me, "フロッピードライブ/光学ディスクを選択することはできません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Drives A:\ and B:\, drives with no root directory, and optical drives
                        ' are rejected, and the path box is cleared.
                        txtFolderPath.Text = ""
                        Exit Sub

                    ' Only exact matches, ignoring case, are refused: the system drive root, the
                    ' Windows folder and Program Files. Their subfolders pass. The & "" turns a
                    ' missing environment variable into an empty string, so ToUpper does not fail
                    ' on Nothing.
                    ElseIf .SelectedPath.ToUpper = (Environment.GetEnvironmentVariable("SystemDrive") & "").ToUpper & "\" _
                        Or .SelectedPath.ToUpper = (Environment.GetEnvironmentVariable("windir") & "").ToUpper _
                        Or .SelectedPath.ToUpper = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToUpper Then
                        MessageBox.Show(Me, "指定されたバックアップ元は許可されていません。" & vbCrLf & "別のドライブまたはフォルダを選択してください。", "AirBack 確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    Else
                        'ネットワークドライブ？
                        If dri.DriveType <> IO.DriveType.Network Then
                            ''ネットワークドライブではない。
                            txtFolderPath.Text = .SelectedPath
                        Else
                            'ネットワークドライブ（ex:"Z:\"）をUNCパス（ex:"\\server_name\sharename\"）に変換
                            Dim stdUNC As enmUNCPathConnected = GetUNCPath(strDriveName, strUNC)
                            ' GetUNCPath fills strUNC through its second argument. On CONNECT, the
                            ' drive root is removed from the selected path and the rest is
                            ' appended to strUNC.
                            Select Case stdUNC
                                Case enmUNCPathConnected.CONNECT
                                    'strUNCの値は\\server_name\optional_folder
                                    txtFolderPath.Text = strUNC & .SelectedPath.Replace(strDriveName, "")
                                ' ERR and every other result get different messages, but both
                                ' clear the path box and stop.
                                Case enmUNCPathConnected.ERR
                                    MessageBox.Show(Me, "ドライブへ接続できません。", "AirBack 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    txtFolderPath.Text = ""
                                    Exit Sub
                                Case Else
                                    MessageBox.Show(Me, "ドライブへの参照ができません。", "AirBack 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    txtFolderPath.Text = ""
                                    Exit Sub
                            End Select
                        End If
                    End If
                End If
                ' Reached for accepted paths and for an empty selection. Every rejection exits
                ' before this and adds nothing.
                btnAddFolder_Click(sender, e)
            End With

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1411]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Disposes the dialog on every exit, including Exit Sub inside the Try.
            fbd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text is ignored. Otherwise the path goes to AddFolderNode with
    ''' True.
    ''' </summary>
    Private Sub btnAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        Try
            If txtFolderPath.Text.Trim = "" Then Exit Sub

            Me.AddFolderNode(Me.TreeViewSelect, txtFolderPath.Text, True)

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", _
                                ex.Message, "", "")

            MessageBox.Show(Me, ex.Message, ("AirBack エラー [M1412]"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Limits how many Enter presses the memo accepts by counting the carriage returns already in
    ''' its text. With 5 or more, for example six lines separated by five line breaks, a new Enter
    ''' is swallowed. Pasted text is not counted until the next Enter.
    ''' </summary>
    Private Sub txtMemo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress
        Try
            Dim iCountEnter As Integer = 0
            ' Any key other than Enter (character 13) passes through untouched.
            If Asc(e.KeyChar) <> 13 Then Exit Sub
            For ist As Integer = 0 To txtMemo.Text.Length - 1
                If Asc(txtMemo.Text.Substring(ist, 1)) = 13 Then 'Enter
                    iCountEnter += 1
                End If
            Next
            If iCountEnter >= 5 Then
                e.Handled = True
            End If
        Catch ex As Exception
            ' Rethrows instead of showing a message, adding this method's name to the text.
            Throw New System.ApplicationException(ex.Message & vbCrLf & Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' While ManagePanel3 is shown, compares the last drive snapshot in _lstDrive with
    ''' _lstChgDrives and refreshes the drive display on any change. Each entry is split on commas,
    ''' and only its first two fields are compared. An entry with fewer than two fields raises an
    ''' exception, which is rethrown.
    ''' </summary>
    Private Sub tmrWatch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWatch.Tick
        Try
            If _ePage <> enmPage.ManagePanel3 Then
                Exit Sub
            End If
            If _lstChgDrives Is Nothing Then
                Exit Sub
            End If

            ' With no earlier snapshot, as on the first check, control falls through to the
            ' refresh.
            If _lstDrive Is Nothing Then
            ElseIf (_lstDrive IsNot Nothing) And (_lstChgDrives IsNot Nothing) Then
                ' Arrays of different length also fall through to the refresh.
                If _lstDrive.Length = _lstChgDrives.Length Then
                    For iCount As Integer = 0 To _lstDrive.Length - 1
                        Dim strDriveBef() As String = Split(_lstDrive(iCount), ",")
                        Dim strDriveAft() As String = Split(_lstChgDrives(iCount), ",")
                        If strDriveBef(0) <> strDriveAft(0) Then
                            GoTo lblRefresh
                        Else
                            If (strDriveBef(0) = strDriveAft(0)) And (strDriveBef(1) <> strDriveAft(1)) Then
                                GoTo lblRefresh
                            End If
                        End If
                    Next
                    ' Every entry matched, so nothing is refreshed.
                    Exit Sub
                End If
            End If
lblRefresh:
            Dim ldrives As CommonVB.SingletonDrives = CommonVB.SingletonDrives.GetInstance
            ldrives.doRefresh()
            InitManagedPanel4(ldrives)
            ' The array is cloned so that later changes to _lstChgDrives do not alter the saved
            ' snapshot.
            _lstDrive = CType(_lstChgDrives.Clone, String())
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Opens VECTOR with Process.Start, which hands it to the shell. The returned process is not
    ''' used, and failures are rethrown.
    ''' </summary>
    Private Sub btnAccessVector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessVector.Click
        Try
            Dim stdHP As System.Diagnostics.Process = System.Diagnostics.Process.Start(VECTOR)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#Region " メソッド "

    ''' <summary>
    ''' Maps the page value to its panel. Any value not listed falls back to ManagedPanel1.
    ''' </summary>
    Private Sub ChangePanel(ByVal ePage As enmPage)
        Select Case ePage
            Case enmPage.ManagePanel1
                PanelManager.SelectedPanel = ManagedPanel1
            Case enmPage.ManagePanel2
                PanelManager.SelectedPanel = ManagedPanel2
            Case enmPage.ManagePanel3
                PanelManager.SelectedPanel = ManagedPanel3
            Case enmPage.ManagePanel4
                PanelManager.SelectedPanel = ManagedPanel4
            Case enmPage.ManagePanel5
                PanelManager.SelectedPanel = ManagedPanel5
            Case enmPage.ManagePanel6
                PanelManager.SelectedPanel = ManagedPanel6
            Case enmPage.ManagePanel7
                PanelManager.SelectedPanel = ManagedPanel7
            Case enmPage.ManagePanel8
                PanelManager.SelectedPanel = ManagedPanel8
            Case enmPage.ManagePanel9
                PanelManager.SelectedPanel = ManagedPanel9
            Case enmPage.ManagePanel10
                PanelManager.SelectedPanel = ManagedPanel10
            Case Else
                PanelManager.SelectedPanel = ManagedPanel1
        End Select
    End Sub

#End Region

End Class
