' Drives the first-time setup wizard's page flow and moves its progress marker. It checks each
' page's input before leaving it and copies the chosen settings into the summary labels. Page
' order depends on which mode radio button is checked and on the form field _ePage. The
' next/previous functions can also relabel btnNext and call ChangePicArrowPosition. The drive page
' is built by InitManagedPanel4, which fills the _DispDriveInfo rows that CheckPageContent and
' DisabledDriveInfoForSystemDrive later read. Any failure is rethrown as an ApplicationException
' carrying the message plus the method name.
Imports System.IO

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

#Region "ローカル変数"

#End Region

#Region "移動関連変数のGet/Set"
    ''' <summary>
    ''' Returns the page before the current one. The step is decided from the form field _ePage, not
    ''' from the ePage argument. Easy mode walks 10→6→4→3→2→1 and wraps from 1 back to 10, so panels
    ''' 5, 7, 8 and 9 are never reached. Normal mode steps back one panel at a time with the same
    ''' wrap. With IsWithLabelChange set, it also updates btnNext and the arrow for the returned
    ''' page.
    ''' </summary>
    Private Function GetPrevPage(ByVal ePage As enmPage, Optional ByVal IsWithLabelChange As Boolean = False) As enmPage
        ' Stays at the enum's default value when neither mode radio button is checked, because
        ' neither Select branch runs.
        Dim ePrevPage As enmPage = Nothing
        Try
            Select Case True

                Case rdbEasy.Checked
                    Select Case _ePage
                        Case enmPage.ManagePanel10
                            ePrevPage = enmPage.ManagePanel6
                        Case enmPage.ManagePanel6
                            ePrevPage = enmPage.ManagePanel4
                        Case enmPage.ManagePanel4
                            ePrevPage = enmPage.ManagePanel3
                        Case enmPage.ManagePanel3
                            ePrevPage = enmPage.ManagePanel2
                        Case enmPage.ManagePanel2
                            ePrevPage = enmPage.ManagePanel1
                        Case enmPage.ManagePanel1
                            ePrevPage = enmPage.ManagePanel10
                        ' Any page outside the easy-mode cycle, such as panel 5 left over from
                        ' normal mode, falls back to panel 1.
                        Case Else
                            ePrevPage = enmPage.ManagePanel1
                    End Select

                Case rdbNormal.Checked
                    Select Case _ePage
                        Case enmPage.ManagePanel10
                            ePrevPage = enmPage.ManagePanel9
                        Case enmPage.ManagePanel9
                            ePrevPage = enmPage.ManagePanel8
                        Case enmPage.ManagePanel8
                            ePrevPage = enmPage.ManagePanel7
                        Case enmPage.ManagePanel7
                            ePrevPage = enmPage.ManagePanel6
                        Case enmPage.ManagePanel6
                            ePrevPage = enmPage.ManagePanel5
                        Case enmPage.ManagePanel5
                            ePrevPage = enmPage.ManagePanel4
                        Case enmPage.ManagePanel4
                            ePrevPage = enmPage.ManagePanel3
                        Case enmPage.ManagePanel3
                            ePrevPage = enmPage.ManagePanel2
                        Case enmPage.ManagePanel2
                            ePrevPage = enmPage.ManagePanel1
                        Case enmPage.ManagePanel1
                            ePrevPage = enmPage.ManagePanel10
                        Case Else
                            ePrevPage = enmPage.ManagePanel1
                    End Select
            End Select

            ' The button shows the finish text only when the page being moved to is panel 10. For
            ' example, going back from 1 lands on 10 and shows the finish text.
            If IsWithLabelChange = True Then
                If ePrevPage <> enmPage.ManagePanel10 Then
                    btnNext.Text = "次へ"
                Else
                    btnNext.Text = "完了"
                End If

                ChangePicArrowPosition(ePrevPage)
            End If

            Return ePrevPage
        Catch ex As System.Exception
            ' The original exception object is not attached. Only its message is kept, followed by
            ' a new line and this method's name, so nested calls build up a chain of method names.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Mirror of GetPrevPage, again keyed on _ePage. Easy mode runs 1→2→3→4→6→10 and wraps from 10
    ''' to 1. Normal mode runs 1 through 10 in order. Unknown pages jump to panel 10, for example
    ''' panel 7 while easy mode is checked.
    ''' </summary>
    Private Function GetNextPage(ByVal ePage As enmPage, Optional ByVal IsWithLabelChange As Boolean = False) As enmPage
        Dim eNextPage As enmPage = Nothing
        Try
            Select Case True

                Case rdbEasy.Checked
                    Select Case _ePage
                        Case enmPage.ManagePanel1
                            eNextPage = enmPage.ManagePanel2
                        Case enmPage.ManagePanel2
                            eNextPage = enmPage.ManagePanel3
                        Case enmPage.ManagePanel3
                            eNextPage = enmPage.ManagePanel4
                        Case enmPage.ManagePanel4
                            eNextPage = enmPage.ManagePanel6
                        Case enmPage.ManagePanel6
                            eNextPage = enmPage.ManagePanel10
                        Case enmPage.ManagePanel10
                            eNextPage = enmPage.ManagePanel1
                        Case Else
                            eNextPage = enmPage.ManagePanel10
                    End Select

                Case rdbNormal.Checked
                    Select Case _ePage
                        Case enmPage.ManagePanel1
                            eNextPage = enmPage.ManagePanel2
                        Case enmPage.ManagePanel2
                            eNextPage = enmPage.ManagePanel3
                        Case enmPage.ManagePanel3
                            eNextPage = enmPage.ManagePanel4
                        Case enmPage.ManagePanel4
                            eNextPage = enmPage.ManagePanel5
                        Case enmPage.ManagePanel5
                            eNextPage = enmPage.ManagePanel6
                        Case enmPage.ManagePanel6
                            eNextPage = enmPage.ManagePanel7
                        Case enmPage.ManagePanel7
                            eNextPage = enmPage.ManagePanel8
                        Case enmPage.ManagePanel8
                            eNextPage = enmPage.ManagePanel9
                        Case enmPage.ManagePanel9
                            eNextPage = enmPage.ManagePanel10
                        Case enmPage.ManagePanel10
                            eNextPage = enmPage.ManagePanel1
                        Case Else
                            eNextPage = enmPage.ManagePanel10
                    End Select
            End Select

            ' Button text and arrow follow the page being moved to, not the current one. Moving
            ' from 6 to 10 in easy mode shows the finish text.
            If IsWithLabelChange = True Then
                If eNextPage = enmPage.ManagePanel10 Then
                    btnNext.Text = "完了"
                Else
                    btnNext.Text = "次へ"
                End If

                ChangePicArrowPosition(eNextPage)
            End If

            Return eNextPage
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
#End Region

#Region "鉛筆矢印の位置を変更する"
    ''' <summary>
    ''' Marks the step list for a page. Every progress label is first cleared, so only one stays
    ''' white. The arrow picture is then aligned to that label's Top.
    ''' </summary>
    Private Sub ChangePicArrowPosition(ByVal ePage As enmPage)
        Try
            ' Stays 0 when ePage matches no case, so the arrow then moves to the top edge and no
            ' label is highlighted.
            Dim y As Integer

            lblProgress1.BackColor = Color.Transparent
            lblProgress2.BackColor = Color.Transparent
            lblProgress3.BackColor = Color.Transparent
            lblProgress4.BackColor = Color.Transparent
            lblProgress5.BackColor = Color.Transparent
            lblProgress6.BackColor = Color.Transparent
            lblProgress7.BackColor = Color.Transparent
            lblProgress8.BackColor = Color.Transparent
            lblProgress9.BackColor = Color.Transparent
            lblProgress10.BackColor = Color.Transparent

            Select Case ePage
                Case enmPage.ManagePanel1
                    y = lblProgress1.Top
                    lblProgress1.BackColor = Color.White
                Case enmPage.ManagePanel2
                    y = lblProgress2.Top
                    lblProgress2.BackColor = Color.White
                Case enmPage.ManagePanel3
                    y = lblProgress3.Top
                    lblProgress3.BackColor = Color.White
                Case enmPage.ManagePanel4
                    y = lblProgress4.Top
                    lblProgress4.BackColor = Color.White
                Case enmPage.ManagePanel5
                    y = lblProgress5.Top
                    lblProgress5.BackColor = Color.White
                Case enmPage.ManagePanel6
                    y = lblProgress6.Top
                    lblProgress6.BackColor = Color.White
                Case enmPage.ManagePanel7
                    y = lblProgress7.Top
                    lblProgress7.BackColor = Color.White
                Case enmPage.ManagePanel8
                    y = lblProgress8.Top
                    lblProgress8.BackColor = Color.White
                Case enmPage.ManagePanel9
                    y = lblProgress9.Top
                    lblProgress9.BackColor = Color.White
                Case enmPage.ManagePanel10
                    y = lblProgress10.Top
                    lblProgress10.BackColor = Color.White
            End Select

            picArrow.Top = y
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region "パネル４で使用 ドライブ情報の初期化"
    ''' <summary>
    ''' Rebuilds the drive selection list from the names supplied by sing. It creates one
    ''' DispDriveInfo row per drive and records each drive's readiness in _lstDrive. It must get at
    ''' least one drive name: after the loop, row 0 is checked, and with an empty list that indexing
    ''' throws and ResumeLayout is skipped.
    ''' </summary>
    Public Sub InitManagedPanel4(ByVal sing As CommonVB.SingletonDrives)
        Try
            Dim oDriveInfo As System.IO.DriveInfo
            Dim ixPanel4 As Integer
            Dim NewDispDriveInfo As DispDriveInfo.DispDriveInfo

            '20130913 ドライブ文字を再度取得する対応
            _lstDrive = Nothing

            ' 追加する場所を初期化
            PanelDrives.SuspendLayout()
            ' Scrolls back to the origin before rows are placed, so the Top values set below are
            ' measured from the panel's unscrolled start.
            PanelDrives.AutoScrollPosition = New System.Drawing.Point(0, 0)

            ' Rows from an earlier call are cleared only when the list exists and is non-empty.
            If Not (_DispDriveInfo Is Nothing) Then
                If _DispDriveInfo.Count > 0 Then
                    'コントロールのリセット
                    ResetDispDriveControl()
                End If
            End If

            _DispDriveInfo = New List(Of DispDriveInfo.DispDriveInfo)
            '動的作成
            ixPanel4 = 0

            ' Each entry in _lstDrive is the drive name, a comma, then 1 if the drive is ready or
            ' 0 if not. For example, a non-ready "D:\" gives "D:\,0".
            For Each drv As String In sing.DriveNames()
                oDriveInfo = New System.IO.DriveInfo(drv)

                ' ReDim Preserve grows the array by one slot per drive while keeping earlier
                ' entries. This is why _lstDrive was set to Nothing first.
                ReDim Preserve _lstDrive(ixPanel4)
                _lstDrive(ixPanel4) = (drv & ",")

                If oDriveInfo.IsReady = True Then
                    _lstDrive(ixPanel4) = _lstDrive(ixPanel4) & "1"
                Else
                    _lstDrive(ixPanel4) = _lstDrive(ixPanel4) & "0"
                End If

                NewDispDriveInfo = New DispDriveInfo.DispDriveInfo(_TimeOut)
                _DispDriveInfo.Add(NewDispDriveInfo)
                ' The row stays hidden while it is reparented and positioned, and is shown only
                ' after its drive name is set.
                _DispDriveInfo(ixPanel4).Visible = False

                ' The row is added to the form first, then moved into PanelDrives by setting
                ' Parent.
                Me.Controls.Add(_DispDriveInfo(ixPanel4))
                _DispDriveInfo(ixPanel4).Parent = PanelDrives
                _DispDriveInfo(ixPanel4).Left = 2
                ' Rows are stacked with an 8-pixel gap. With a row height of 40, row 2 sits at Top
                ' (8+40)*2 = 96.
                _DispDriveInfo(ixPanel4).Top = (8 + _DispDriveInfo(ixPanel4).Height) * ixPanel4
                ' The Tag holds the row index as text.
                _DispDriveInfo(ixPanel4).Tag = ixPanel4.ToString
                _DispDriveInfo(ixPanel4).SetDriveName(False) = drv
                _DispDriveInfo(ixPanel4).Visible = True

                ixPanel4 += 1
            Next 'drv

            _DispDriveInfo(0).Checked = True
            PanelDrives.ResumeLayout()
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region "各ページでのチェック処理"
    ''' <summary>
    ''' Checks the page being left and copies its choices into the summary labels lblDisp71 to
    ''' lblDisp710. It returns False after showing a warning when input is missing or inconsistent,
    ''' and True otherwise. Panels 1, 2, 3 and 10 need no check.
    ''' </summary>
    Private Function CheckPageContent(ByVal ePage As enmPage) As Boolean
        Dim ixPanelContent As Integer
        Dim IsSecondColumn As Boolean
        Dim ixArray As Integer

        Try
            Select Case ePage
                Case enmPage.ManagePanel1
                    '何もしていません
                Case enmPage.ManagePanel2
                    '何もしていません
                Case enmPage.ManagePanel3
                    '何もしていません
                Case enmPage.ManagePanel4
                    ' The first checked drive row wins. It is copied into DispDriveInfoOne and
                    ' _SelDrive.
                    For ixPanelContent = 0 To _DispDriveInfo.Count - 1
                        If _DispDriveInfo(ixPanelContent).Checked = True Then
                            DispDriveInfoOne.SetDriveName(True) = _DispDriveInfo(ixPanelContent).GetLogicalDrive
                            _SelDrive = _DispDriveInfo(ixPanelContent).GetLogicalDrive
                            Exit For
                        End If
                    Next
                    '次の内いずれかの場合は条件を合わせルために設定
                    'フォルダが初期状態
                    'フォルダを構成するドライブ符号部分が異なっている場合
                    If txtFolder.Text.Trim = "" _
                    OrElse _SelDrive <> Path.GetPathRoot(txtFolder.Text) Then
                        ' Resets the folder to the drive root and clears the nickname. This
                        ' happens when the folder is blank or on another drive. For example, with
                        ' _SelDrive "E:\" and folder "D:\Backup", GetPathRoot gives "D:\", so the
                        ' folder becomes "E:\".
                        txtFolder.Text = _SelDrive
                        txtNick.Text = ""
                    End If

                Case enmPage.ManagePanel5
                    If txtFolder.Text.Trim = "" Then
                        ' Focus goes to the browse button before the warning, so the user lands on
                        ' the control that fixes the problem.
                        btnRefer.Focus()
                        MessageBox.Show(Me, "バックアップ先フォルダの指定がありません。", "AirBack 注意", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    '入力されたフォルダが存在するか
                    If System.IO.Directory.Exists(txtFolder.Text) = False Then
                        btnRefer.Focus()
                        MessageBox.Show(Me, "バックアップ先フォルダが存在しません。", "AirBack 注意", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                Case enmPage.ManagePanel6
                    ' Only descendants of the tree's first root node are searched, and at least
                    ' one must be checked.
                    If CheckNodeChecked(TreeViewSelect.Nodes(0)) = False Then
                        TreeViewSelect.Focus()
                        MessageBox.Show(Me, "選択がされていません。", "AirBack 注意", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    ' Easy mode skips panels 7 to 9, so the whole summary is filled here with
                    ' fixed default texts.
                    If rdbEasy.Checked = True Then
                        lblDisp71.Text = "かんたんモード"
                        lblDisp72.Text = DispDriveInfoOne.GetLogicalDrive.ToString
                        lblDisp73.Text = txtFolder.Text.TrimEnd()
                        lblDisp74.Text = ""
                        lblDisp75.Text = "AirBack用セキュリティパスワードを設定しない"
                        lblDisp76.Text = "圧縮しない"
                        lblDisp77.Text = "暗号化しない"
                        lblDisp78.Text = "保存する(3世代)"
                        lblDisp79.Text = "バックアップ先からは削除しない"
                        lblDisp710.Text = "変換しない"
                    End If

                Case enmPage.ManagePanel7
                    If rdbUsePass1.Checked Then
                        'なにもしない
                    Else
                        ' These checks run only when the first password option is not selected.
                        ' The order matters: empty password first, then empty confirmation, then
                        ' mismatch, so the user gets only the first problem.
                        If txtNewPassword.Text = "" Then
                            MessageBox.Show(Me, "パスワード入力を行ってください。", "AirBack 注意", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        ElseIf txtNewPassword.Text <> "" And txtNewPasswordR.Text = "" Then
                            MessageBox.Show(Me, "確認用の入力を行ってください。", "AirBack 注意", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        ElseIf txtNewPassword.Text <> txtNewPasswordR.Text Then
                            MessageBox.Show(Me, "パスワード入力と確認用入力を確認して下さい。", "AirBack 注意", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If

                    ' Drive, folder and nickname summaries are refreshed after the password
                    ' passes, so edits on earlier pages show up.
                    lblDisp72.Text = DispDriveInfoOne.GetLogicalDrive.ToString
                    lblDisp73.Text = txtFolder.Text.TrimEnd()
                    lblDisp74.Text = txtNick.Text

                    ' If neither radio button in a group is checked, its label keeps its previous
                    ' text.
                    Select Case True
                        Case rdbUsePass1.Checked
                            lblDisp75.Text = rdbUsePass1.Text
                        Case rdbUsePass2.Checked
                            lblDisp75.Text = rdbUsePass2.Text
                    End Select
                    Select Case True
                        Case rdbEasy.Checked
                            lblDisp71.Text = "簡単モード"
                        Case rdbNormal.Checked
                            lblDisp71.Text = "標準モード"
                    End Select

                Case enmPage.ManagePanel8
                    Select Case True
                        Case rdbCompression1.Checked
                            lblDisp76.Text = rdbCompression1.Text
                        Case rdbCompression2.Checked
                            lblDisp76.Text = rdbCompression2.Text
                    End Select

                    Select Case True
                        Case rdbEncryption1.Checked
                            lblDisp77.Text = rdbEncryption1.Text
                        Case rdbEncryption2.Checked
                            lblDisp77.Text = rdbEncryption2.Text
                    End Select

                    ' The passphrase checks follow the same three-step order as the page 7
                    ' password checks.
                    If rdbEncryption1.Checked Then
                        'なにもしない
                    Else

                        If txtPassphrase.Text = "" Then
                            MessageBox.Show(Me, "暗号パスワード入力がありません。", "AirBack 注意", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        ElseIf txtPassphrase.Text <> "" And txtReEnter.Text = "" Then
                            MessageBox.Show(Me, "確認用の入力がありません。", "AirBack 注意", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        ElseIf txtPassphrase.Text <> txtReEnter.Text Then
                            MessageBox.Show(Me, "確認用の入力が一致しません。", "AirBack 注意", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If

                    '同期後設定内容をＣＨＫノードのものに差し替える==========================
                    Dim tSeparateSettings(0) As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
                    tSeparateSettings(0).Initialize()
                    SetInfoOfNodesToSet(TreeViewSelect.Nodes(0), tSeparateSettings(0), True)

                    IsSecondColumn = False
                    ' IsSecondColumn becomes True if any setting other than the context-menu and
                    ' data-send kinds has IsDoAct set. Those two kinds are skipped because they do
                    ' not depend on the selected items.
                    For ixArray = 0 To tSeparateSettings(0).tSetting.Count - 1
                        '項目に依存しない対象なら
                        If tSeparateSettings(0).tSetting(ixArray).BackupKind = CommonVB.CommonFunc.enmBackupKind.CntxtMenu OrElse _
                           tSeparateSettings(0).tSetting(ixArray).BackupKind = CommonVB.CommonFunc.enmBackupKind.DataSend Then
                            Continue For
                        End If
                        IsSecondColumn = IsSecondColumn Or tSeparateSettings(0).tSetting(ixArray).IsDoAct
                    Next

                    '2010/4/21 ver049 変換オプション初期化追加
                    If IsSecondColumn = False Then
                        ' With no item-dependent action, the conversion choice is reset to its
                        ' first entry. That entry is what page 9 then writes to the summary.
                        cmbCnvFileName.SelectedIndex = 0
                    End If

                    ' The file-name conversion controls and their summary lines are shown only
                    ' when an item-dependent action exists.
                    lblFix85.Visible = IsSecondColumn
                    cmbCnvFileName.Enabled = IsSecondColumn
                    cmbCnvFileName.Visible = IsSecondColumn
                    picCurrentIcon.Enabled = IsSecondColumn
                    picCurrentIcon.Visible = IsSecondColumn
                    lblMsg710.Visible = IsSecondColumn
                    lblDisp710.Visible = IsSecondColumn

                Case enmPage.ManagePanel9
                    ' Index 1 of the generation list adds the count from the numeric box. For
                    ' example, a value of 5 appends " (5世代)".
                    lblDisp78.Text = cmbGeneration.SelectedItem.ToString
                    If cmbGeneration.SelectedIndex = 1 Then
                        lblDisp78.Text &= " (" & Convert.ToInt32(numUpDwGeneration.Value).ToString & "世代)"
                    End If

                    lblDisp79.Text = cmbDelMethod.SelectedItem.ToString
                    lblDisp710.Text = cmbCnvFileName.SelectedItem.ToString

                Case enmPage.ManagePanel10
                    '何もしない
            End Select

            Return True
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
#End Region

#Region "同じドライブを複数選択されている場合にシステムドライブを消してしまう"
    ''' <summary>
    ''' Enables every drive row again. In easy mode it then disables the row matching the
    ''' SystemDrive environment variable and checks the first other row. Outside easy mode, every
    ''' row stays enabled.
    ''' </summary>
    Private Sub DisabledDriveInfoForSystemDrive(ByVal IsEasyMode As Boolean)
        Dim ixSystemDrive As Integer
        Dim ixPanel2 As Integer
        Dim ixPanel3 As Integer
        Dim ixPanel4 As Integer

        Try
            For ixPanel4 = 0 To _DispDriveInfo.Count - 1
                _DispDriveInfo(ixPanel4).Enabled = True
            Next

            If IsEasyMode = False Then
                Exit Sub
            End If

            'システムドライブが意図的に選ばれているか
            'かんたんモード時はシステムドライブは選べないようにする
            ixSystemDrive = -1

            For ixPanel3 = 0 To _DispDriveInfo.Count - 1
                ' The variable has no trailing backslash, so one is added. "C:" becomes "C:\" and
                ' is compared case-insensitively with the row's drive. Appending "" turns a
                ' missing variable into an empty string.
                If _DispDriveInfo(ixPanel3).GetLogicalDrive.ToUpper = (Environment.GetEnvironmentVariable("SystemDrive") & "").ToUpper & "\" Then
                    _DispDriveInfo(ixPanel3).Enabled = False
                    ixSystemDrive = ixPanel3
                    Exit For
                End If

            Next

            ' ixSystemDrive holds the row index of the system drive, or -1 if it is not listed.
            If ixSystemDrive < 0 Then
                Exit Sub
            End If

            'システムドライブ以外の先頭を選択できるようにする
            For ixPanel2 = 0 To _DispDriveInfo.Count - 1
                If ixPanel2 <> ixSystemDrive Then
                    _DispDriveInfo(ixPanel2).Checked = True
                    Exit For
                End If
            Next
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region "指定されたノード以下でチェックがされているかを確認"
    ''' <summary>
    ''' Searches all descendants of StartNode depth-first and returns True at the first checked
    ''' node. StartNode's own check state is ignored, and a node with no children gives False.
    ''' </summary>
    Private Function CheckNodeChecked(ByVal StartNode As TreeNode) As Boolean
        Try

            For Each oNode As TreeNode In StartNode.Nodes
                If oNode.Checked Then
                    Return True
                End If
                ' Recursion reaches grandchildren and deeper levels before the loop moves on to
                ' the next sibling.
                If oNode.Nodes.Count > 0 Then
                    'inserted 2013/05/09 孫も兄弟もコレクションが有る場合に、孫のノードを検索するもの
                    If CheckNodeChecked(oNode) = True Then Return True
                End If
            Next

            Return False
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
#End Region

End Class
