' Shows one day's operation log and tracks unsaved edits on the backup and option screens. When
' security modes change it finds the backup folders that must be deleted and deletes them, and it
' works out which backup generations exist from folders whose names end in two digits, 00 to 99.
' It also handles the support control's events: a licence key, an agent restart and an update.
' Change handlers set the _isOptionChanged flags that CheckBeforeScrSetting reads, and
' CheckSecurityOptionChanged fills the deletion list in the form that DeleteFolderCollectively
' hands to RestoreOrDelete. ResetControlGeneration and SetBackupGeneration fill the generation
' labels, and GetGenerationString reads lblGeneration back.
Imports CommonVB
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports SetBackupTo
Imports SetBackupFrom
Imports AccessLog
Imports AccessLog.AccessLog
Imports DispDriveInfo
Imports ProgressStep
Imports CommunicateAgent

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 画面のモード
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum enmScrMode
        ''' <summary>
        ''' In CheckBeforeScrSetting OtherMode falls to Case Else, so leaving it never prompts
        ''' unless it equals the compare mode.
        ''' </summary>
        OtherMode
        BackupMode1 'バックアップ元
        BackupMode2 'バックアップ先
        ''' <summary>
        ''' OptionMode1 reads change flag 0, OptionMode2 reads flags 1 and 2, and OptionMode3 reads
        ''' flag 3.
        ''' </summary>
        OptionMode1 '全般
        OptionMode2 'セキュリティー
        OptionMode3 '操作
    End Enum

    ''' <summary>
    ''' 選択されているログ日付のログを画面に表示
    ''' </summary>
    ''' <param name="dtDisp">表示するログの日付</param>
    ''' <param name="ListViewTmp">表示するログのListView</param>
    ''' <remarks></remarks>
    Private Sub DispLogOperation(ByVal dtDisp As DateTime, ByVal ListViewTmp As ListView)
        Dim CodeToMsg As String
        Dim iPos As Integer
        Dim vntLogData() As AccessLog.AccessLog.typLogRecordVar
        Dim ii As Integer

        Try
            vntLogData = Nothing
            ' The date is passed as eight digits, year then month then day, to select that day's
            ' operation log records; vntLogData stays Nothing or empty when there are none.
            modAirBack._AccessLog.ReadLogVar(enmLogKind.Operation, 0, vntLogData, 0, -1, dtDisp.ToString("yyyyMMdd"), "")

            Me.SuspendLayout()
            ListViewTmp.Items.Clear()

            If vntLogData Is Nothing = False AndAlso vntLogData.Length <> 0 Then
                iPos = 0
                CodeToMsg = ""
                ' Records are added in the reverse of the order returned, so the last record read
                ' becomes the first row; iPos counts the rows added since Clear, so it always
                ' matches the new item's index.
                For ii = vntLogData.Length - 1 To 0 Step -1
                    With ListViewTmp
                        .Items.Add(ChgMsgLevelToString(vntLogData(ii).MessageLevel, ""))
                        ' The image index is the numeric message level, so the list view's image
                        ' list must follow enmMessageLevel's order.
                        .Items(iPos).ImageIndex = CInt(vntLogData(ii).MessageLevel)
                        .Items(iPos).SubItems.Add(vntLogData(ii).DateEvent)
                        CodeToMsg = ""
                        ' An OS message is looked up only for a nonzero error code; otherwise the
                        ' column holds the file name followed by a single space.
                        If CInt(vntLogData(ii).RunTimeErrCode) <> 0 Then
                            CodeToMsg = modAirBack._AccessLog.GetCodeToMsgFromOS(vntLogData(ii).RunTimeErrCode)
                        End If
                        .Items(iPos).SubItems.Add(vntLogData(ii).SrcFileName & " " & CodeToMsg)
                    End With
                    iPos += 1
                Next ii
            End If
            Me.ResumeLayout()

        Catch ex As Exception
            ' The error is written to the operation log and then rethrown with the method name
            ' appended on a new line, which is the pattern the other methods here follow.
            modAirBack._AccessLog.WriteLog(enmLogKind.Operation, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Flag 0 marks the general options as edited; CheckBeforeScrSetting reads it for OptionMode1.
    ''' </summary>
    Private Sub OptionZeroChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMailTmpPath.TextChanged,
        txtAddExt.TextChanged,
        rdbGeneration1.CheckedChanged,
        rdbGeneration2.CheckedChanged,
        chkBoxRejectHide.CheckedChanged,
        chkBoxTimeStampFAT.CheckedChanged
        Me._isOptionChanged(0) = True
    End Sub

    ''' <summary>
    ''' When a password box holds only ChrW(1) characters, the first key press clears it; an empty
    ''' box also matches, because a zero-length string of ChrW(1) equals "". The key is not marked
    ''' handled, so the typed character still goes into the now-empty box.
    ''' </summary>
    Private Sub txtPassword_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNewPasswordR.KeyPress,
                                                                                       txtOldPassword.KeyPress,
                                                                                       txtNewPassword.KeyPress
        Dim strTextTemp As String = DirectCast(sender, TextBox).Text
        If New String(ChrW(1), strTextTemp.Length) = strTextTemp Then
            DirectCast(sender, TextBox).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Delete raises no KeyPress, so it is caught here instead and clears a box made only of
    ''' ChrW(1) in the same way.
    ''' </summary>
    Private Sub txtPassword_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtNewPasswordR.PreviewKeyDown,
                                                                                                   txtOldPassword.PreviewKeyDown,
                                                                                                   txtNewPassword.PreviewKeyDown
        Dim strTextTemp As String = DirectCast(sender, TextBox).Text
        If e.KeyCode = Keys.Delete Then
            If New String(ChrW(1), strTextTemp.Length) = strTextTemp Then
                DirectCast(sender, TextBox).Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flag 1 covers only the two new-password boxes; the old-password box has no TextChanged
    ''' handler here, so editing it alone does not mark the security screen as changed.
    ''' </summary>
    Private Sub OptionOneChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNewPassword.TextChanged,
                                                                                       txtNewPasswordR.TextChanged
        Me._isOptionChanged(1) = True
    End Sub

    ''' <summary>
    ''' Flag 2 marks an icon choice; CheckBeforeScrSetting ORs it with flag 1 for OptionMode2.
    ''' </summary>
    Private Sub OptionTwoChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListViewIcon.SelectedIndexChanged
        Me._isOptionChanged(2) = True
    End Sub
    ''' <summary>
    ''' Flag 3 covers the save interval, log path and the three track bars, and is read for
    ''' OptionMode3.
    ''' </summary>
    Private Sub OptionThreeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudSaveInterval.ValueChanged,
                                                                                         txtSaveLogPath.TextChanged,
                                                                                         TrackBarSpeed.ValueChanged,
                                                                                         TrackBarAutoCompleter.ValueChanged,
                                                                                         TrackBarLv.ValueChanged
        Me._isOptionChanged(3) = True
    End Sub

    ''' <summary>
    ''' Returns True when the screen may be left. When eScrMode equals eCmpMode the answer is simply
    ''' IsRevMode, with no check. Otherwise the current screen's edit state is read, and an unedited
    ''' screen returns True. An edited screen asks whether to discard: Yes returns True and No
    ''' returns False.
    ''' </summary>
    Private Function CheckBeforeScrSetting(ByVal eScrMode As frmHome.enmScrMode, ByVal eCmpMode As frmHome.enmScrMode, Optional ByVal IsRevMode As Boolean = False) As Boolean
        Dim ret As Boolean

        If eScrMode = eCmpMode Then Return IsRevMode

        ret = False
        Select Case eScrMode
            Case enmScrMode.BackupMode1
                ' A Nothing or empty list leaves ret False, so the switch goes ahead; the loop
                ' stops at the first item reporting a change.
                If Me._SetBackupFrom Is Nothing = False Then
                    For ii As Integer = 0 To Me._SetBackupFrom.Count - 1
                        ret = Me._SetBackupFrom.Item(ii).GetChanged
                        If ret Then Exit For
                    Next ii
                End If
            Case enmScrMode.BackupMode2
                If Me._SetBackupTo Is Nothing = False Then
                    For ii As Integer = 0 To Me._SetBackupTo.Count - 1
                        ret = Me._SetBackupTo.Item(ii).GetChanged
                        If ret Then Exit For
                    Next ii
                End If
            Case enmScrMode.OptionMode1
                ret = Me._isOptionChanged(0)
            Case enmScrMode.OptionMode2
                ret = Me._isOptionChanged(1) Or Me._isOptionChanged(2)
            Case enmScrMode.OptionMode3
                ret = Me._isOptionChanged(3)
            Case Else
                Return True
        End Select

        If ret = False Then Return True

        ' Only this path shows a dialog, so callers get False just when the user chooses to keep
        ' the edits.
        If MessageBox.Show(Me, "設定が完了していません。破棄しますか？", "AirBack 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Returns True when nothing needs deleting and False when listDelete holds entries. Each entry
    ''' is the source-type name, "|", the restore type as converted by &amp;, "|", and the base
    ''' folder from GetTargetBase.
    ''' </summary>
    Private Function CheckSecurityOptionChanged(ByVal tSetBefore As typSeparateSettings, ByVal tSetAfter As typSeparateSettings, ByVal PathBackup As String, ByRef listDelete As System.Collections.Generic.List(Of String)) As Boolean

        Try
            ' With no earlier settings file this returns True before the Clear, so listDelete
            ' keeps whatever the caller passed in.
            If System.IO.File.Exists(System.IO.Path.Combine(modAirBack._SetPath, tSetBefore.FileName)) = False Then
                Return True
            End If

            listDelete.Clear()

            ' Slots 0 to 5 are compared slot by slot. A slot adds an entry only if it is active
            ' after the change, is not the mailer and has a different security mode. Backup kinds
            ' other than the four listed add nothing.
            For ii As Integer = 0 To 5
                If tSetAfter.tSetting(ii).BackupKind = enmBackupKind.Mailer Then
                    Continue For
                End If
                If tSetAfter.tSetting(ii).IsDoAct = False Then
                    Continue For
                End If
                If tSetBefore.tSetting(ii).SecurityMode = tSetAfter.tSetting(ii).SecurityMode Then
                    Continue For
                End If

                Select Case tSetAfter.tSetting(ii).BackupKind
                    Case enmBackupKind.Alladdin
                        listDelete.Add(enmRX77SourceType.StartUpFolder.ToString() & "|" & enmRestoreType.Folder & "|" & GetTargetBase(enmRX77SourceType.StartUpFolder, PathBackup))
                    Case enmBackupKind.Bookmark
                        listDelete.Add(enmRX77SourceType.FF.ToString() & "|" & enmRestoreType.Folder & "|" & GetTargetBase(enmRX77SourceType.FF, PathBackup))
                    Case enmBackupKind.Addressbook
                        listDelete.Add(enmRX77SourceType.AlaadinFolder.ToString() & "|" & enmRestoreType.Folder & "|" & GetTargetBase(enmRX77SourceType.AlaadinFolder, PathBackup))
                    Case enmBackupKind.Thunderbird
                        listDelete.Add(enmRX77SourceType.TB.ToString() & "|" & enmRestoreType.Folder & "|" & GetTargetBase(enmRX77SourceType.TB, PathBackup))
                End Select
            Next ii

            ' Slots from 6 on are matched by the first backup object path, not by position. Every
            ' before/after pair that shares a path, is active after the change and differs in
            ' security mode adds one entry, so equal paths in several slots give repeated entries.
            ' An empty BackupObject list throws and goes to the Catch.
            For ii As Integer = 6 To tSetBefore.tSetting.Count - 1
                For jj As Integer = 6 To tSetAfter.tSetting.Count - 1
                    If tSetAfter.tSetting(jj).IsDoAct = False Then Continue For
                    If tSetBefore.tSetting(ii).BackupObject(0) <> tSetAfter.tSetting(jj).BackupObject(0) Then Continue For

                    If tSetBefore.tSetting(ii).SecurityMode = tSetAfter.tSetting(jj).SecurityMode Then Continue For
                    ' A path starting with two backslashes selects the NP (network) base, and any
                    ' other path the LD (local folder) base. A first path shorter than two
                    ' characters makes Substring throw, which goes to the Catch.
                    If tSetAfter.tSetting(jj).BackupObject(0).Substring(0, 2) = "\\" Then
                        listDelete.Add(enmRX77SourceType.NP.ToString() & "|" & enmRestoreType.Folder & "|" & GetTargetBase(enmRX77SourceType.NP, PathBackup))
                    Else
                        listDelete.Add(enmRX77SourceType.LD.ToString() & "|" & enmRestoreType.Folder & "|" & GetTargetBase(enmRX77SourceType.LD, PathBackup))
                    End If
                Next jj
            Next ii

            ' An empty list means no security mode changed on an active item.
            If listDelete.Count = 0 Then
                Return True
            End If
            Return False

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.Operation, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try

    End Function

    Private Sub DeleteFolderCollectively(ByVal tSepFile As typSeparateFile, ByVal listDelete As System.Collections.Generic.List(Of String))
        Dim TotalCount As Long
        Dim TotalSize As Long

        Try
            modAirBack._AccessLog.WriteLog(enmLogKind.Operation, Now, enmMessageLevel.INFORMATION, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", "設定変更によるバックアップ先削除実行", "", "")
            ' DoEvents lets pending window messages run before the form is disabled for the whole
            ' deletion.
            System.Windows.Forms.Application.DoEvents()
            Me.Enabled = False

            TotalSize = 0
            TotalCount = 0
            modAirBack._RestoreOrDelete = New RestoreOrDelete
            ' The new RestoreOrDelete is kept in the module field while DoAction runs against this
            ' form, and it is disposed once the call returns.
            modAirBack._RestoreOrDelete.DoAction(RestoreOrDelete.enmActModeUI.Delete, listDelete, Me, tSepFile, False, True, TotalSize, TotalCount, True, True, False, True)
            If modAirBack._RestoreOrDelete Is Nothing = False Then
                modAirBack._RestoreOrDelete.Dispose()
            End If
            listDelete = Nothing

            Me.Enabled = True

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.Operation, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            ' The form is enabled again before the rethrow, so a failed deletion does not leave it
            ' disabled.
            Me.Enabled = True
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Function GetGenerationString() As String

        ' "最新" is generation 00. Any other label has "世代前" removed and the rest formatted as two
        ' digits, so "3世代前" gives "03", matching the folder suffixes that SetBackupGeneration
        ' checks; text that is not a number makes CInt throw.
        If lblGeneration.Text = "最新" Then Return "00"

        Dim Gen As String = lblGeneration.Text.Replace("世代前", "")
        Dim GenDec As Integer = CInt(Gen)
        Return GenDec.ToString("00")

    End Function

    ''' <summary>
    ''' Min and max of -1 mean no generation was found; SetBackupGeneration leaves these labels as
    ''' they are when no generation folder exists, so these values then remain.
    ''' </summary>
    Private Sub ResetControlGeneration()
        'UIParts-初期化
        lblMin.Text = "-1"
        lblCntGen.Text = "0"
        lblMax.Text = "-1"
        lblGeneration.Text = "最新"
        btnPanel4Rev.Enabled = False
        btnPanel4Prev.Enabled = False
        btnPanel4Next.Enabled = False
        btnPanel4For.Enabled = False
    End Sub

    ''' <summary>
    ''' Sets lblMin to 0 and lblMax to the highest existing two-digit folder suffix under the
    ''' relevant base folder, and enables Next and For only when an older generation exists.
    ''' cmbSetHide's item at cmbSelBackupSet's index gives the settings set used.
    ''' </summary>
    Private Function SetBackupGeneration(ByVal selectedKind As Integer, ByVal backupBase As String) As Boolean
        '***メールの場合その選択されたタイプのメールを対象とする
        Try
            Dim nYearMin As Integer, nYearMax As Integer
            Dim nKindWork As CommonVB.CommonFunc.enmRX77SourceType

            Select Case selectedKind
                Case CInt(enmBackupKind.Mailer)
                    '受信、送信メールの項目選択された場合、世代は
                    '最上位のフォルダの世代を調べればOKとする
                    nYearMin = -1 : nYearMax = -1
                    ' Each mail object gets its own base folder and is scanned from 99 down for
                    ' the highest existing suffix. The largest across objects becomes the max:
                    ' objects with folders up to 03 and 05 give lblMax "5". nYearMin is not reset
                    ' per object, but only the max is used.
                    For jj As Integer = 0 To _SettingsSeparate(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).tSetting(selectedKind).BackupObject.Count - 1
                        nKindWork = enmRX77SourceType.None
                        nKindWork = CommonVB.CommonFunc.GetRx77SourceTypeMailorBrowser(_SettingsSeparate(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).tSetting(selectedKind).BackupObject.Item(jj))

                        ' The backupBase parameter is replaced here, so in this case the caller's
                        ' value is ignored.
                        backupBase = GetTargetBase(nKindWork, _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder)
                        For year As Integer = 99 To 0 Step -1
                            If System.IO.Directory.Exists(backupBase & year.ToString("00")) = True Then
                                nYearMin = year
                                Exit For
                            End If
                        Next
                        If nYearMin > nYearMax Then
                            nYearMax = nYearMin
                        End If
                    Next jj
                    If nYearMax >= 0 Then
                        lblMin.Text = "0"
                        lblMax.Text = nYearMax.ToString()

                        btnPanel4Prev.Enabled = False
                        btnPanel4Rev.Enabled = False
                        btnPanel4Next.Enabled = False
                        btnPanel4For.Enabled = False
                        ' Prev and Rev are always disabled; Next and For are enabled only when at
                        ' least generation 01 exists.
                        If nYearMax >= 1 Then
                            btnPanel4Next.Enabled = True
                            btnPanel4For.Enabled = True
                        End If

                        Exit Function
                    End If
                Case CInt(enmBackupKind.Desktop)
                    '一覧の場合
                    '一覧の場合は「マイドキュメント」または「デスクトップ」フォルダ直下のフォルダを対象とするため
                    '最上位のフォルダの世代を調べればOKとする
                    nYearMin = -1 : nYearMax = -1
                    ' Pass 0 scans the LD base and pass 1 the NP base, and the higher suffix found
                    ' is kept.
                    For jj As Integer = 0 To 1
                        '「マイドキュメント」または「デスクトップ」フォルダを選択
                        nKindWork = enmRX77SourceType.None
                        Select Case jj
                            Case 0
                                nKindWork = enmRX77SourceType.LD
                            Case 1
                                nKindWork = enmRX77SourceType.NP
                        End Select

                        backupBase = GetTargetBase(nKindWork, _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder)
                        For year As Integer = 99 To 0 Step -1
                            If System.IO.Directory.Exists(backupBase & year.ToString("00")) = True Then
                                nYearMin = year
                                Exit For
                            End If
                        Next
                        If nYearMin > nYearMax Then
                            nYearMax = nYearMin
                        End If
                    Next jj
                    ' When neither base has any generation folder, the labels and buttons are left
                    ' as they were and the code reaches the Exit Function after the Select.
                    If nYearMax >= 0 Then
                        lblMin.Text = "0"
                        lblMax.Text = nYearMax.ToString()

                        btnPanel4Prev.Enabled = False
                        btnPanel4Rev.Enabled = False
                        btnPanel4Next.Enabled = False
                        btnPanel4For.Enabled = False
                        If nYearMax >= 1 Then
                            btnPanel4Next.Enabled = True
                            btnPanel4For.Enabled = True
                        End If

                        Exit Function
                    End If

                Case Else '個別の項目の場合、現在世代は同じであるため、どのメニューをとってきてもくして

                    ' Here the caller's backupBase is used as is. The buttons change only when the
                    ' newest suffix is above 00. When only 00 exists, the labels become 0 and 0
                    ' and the buttons keep their earlier state.
                    For year As Integer = 99 To 0 Step -1
                        If System.IO.Directory.Exists(backupBase & year.ToString("00")) = True Then

                            lblMin.Text = "0"
                            lblMax.Text = year.ToString()

                            '世代関連は以下の通り
                            If year > 0 Then
                                btnPanel4Prev.Enabled = False
                                btnPanel4Rev.Enabled = False
                                btnPanel4Next.Enabled = False
                                btnPanel4For.Enabled = False
                                If year >= 1 Then
                                    btnPanel4Next.Enabled = True
                                    btnPanel4For.Enabled = True
                                End If
                            End If
                            Exit For
                        End If
                    Next
            End Select

            Exit Function
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.Operation, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            ' Unlike most methods here, the error is logged and shown rather than rethrown.
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1543]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    Private Sub UserControlSupport_SetLKey(ByVal LKey() As String) Handles UserControlSupport.SetLKey

        Dim ErrMsg As String
        Dim ii As Integer

        Try
            ' The key is applied only if at least four parts arrive and the first four are all
            ' non-empty; otherwise it is dropped without a message.
            If LKey Is Nothing Then Exit Sub
            If LKey.Length < 4 Then Exit Sub
            If LKey(0) = "" Or LKey(1) = "" Or LKey(2) = "" Or LKey(3) = "" Then
                Exit Sub
            End If

            _LicenceKey(0) = LKey(0)
            _LicenceKey(1) = LKey(1)
            _LicenceKey(2) = LKey(2)
            _LicenceKey(3) = LKey(3)
            ' From here the form leaves Lite mode: the title loses "Lite", the saved home
            ' background is restored, the tray menu texts are renamed and the vector button and
            ' label are hidden.
            _eModeAct = enmModeAct.NORMAL
            Me.Text = Me.Text.Replace("Lite", "")
            Me.Refresh()
            PanelHome.BackgroundImage = _imgPanelHomeSave
            frmStartup.ToolStripMenuItemOpen.Text = "Air Back Personal を開く(&O)"
            frmStartup.ToolStripMenuItemEnd.Text = "Air Back Personal の終了(&X)"

            btnAccessVector.Enabled = False
            btnAccessVector.Visible = False
            lblVector.Enabled = False
            lblVector.Visible = False

            ErrMsg = ""
            ' Every settings set is rewritten with the new key. The first failure is logged and
            ' ends the loop, leaving the later sets unwritten while the on-screen changes stay
            ' applied.
            For ii = 0 To _SettingMain.tSeparateFile.Count - 1
                _RdWrSettingFiles.LicenceKey = _LicenceKey
                If _RdWrSettingFiles.WriteMediaSettings(ii, _SettingMain, _SettingsSeparate, "RI", Environment.UserName, False, ErrMsg) = False Then
                    _AccessLog.WriteLog(enmLogKind.Operation, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ErrMsg, "", "")
                    Exit Sub
                End If
            Next ii

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1544]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub UserControlSupport_KickAgent() Handles UserControlSupport.KickAgent

        Dim IsExist As Boolean
        Try
            ' SendFIN is sent once if at least one AirBackAgent process exists, however many are
            ' running.
            For Each item In System.Diagnostics.Process.GetProcessesByName("AirBackAgent")
                frmStartup.SendFIN()
                Exit For
            Next
            System.Threading.Thread.Sleep(1000)
            ' There is no timeout. The UI thread is blocked until every AirBackAgent process has
            ' exited, and only then is the agent started again.
            Do
                IsExist = False
                For Each Item In System.Diagnostics.Process.GetProcessesByName("AirBackAgent")
                    IsExist = True
                    Exit For
                Next
                If IsExist = False Then Exit Do
                System.Threading.Thread.Sleep(1000)
            Loop
            ' The agent is started again only after the wait loop sees no AirBackAgent process.
            frmStartup.KickAgent(False)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1545]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub UserControlSupport_KickUpdateProcess(ByVal fileMsi As String) Handles UserControlSupport.KickUpdateProcess
        ' The downloaded update takes the tray form's step, as the check at start does.
        frmStartup._userControlSupport_KickUpdateProcess(fileMsi)
    End Sub

    Private Sub btnAccessVector_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccessVector.Click
        Try
            ' VECTOR is started through Process.Start; a failure is rethrown with the method name
            ' and no message is shown here.
            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(VECTOR)

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
