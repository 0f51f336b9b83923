' Runs the restore and delete screen of the main form. A tree of backup kinds decides which of two
' list views shows backed-up items, and the buttons act on the checked items of whichever list is
' visible. Choosing a tree node resets the generation controls and fills the list. Double-clicking
' in ListViewRestore2 opens a folder and switches to ListViewRestore1. The restore and delete
' buttons build a work list from the checked items and pass it to a new RestoreOrDelete instance.
' Every backup-set lookup takes cmbSelBackupSet.SelectedIndex and reads the item at that same
' position in cmbSetHide as the key into _SettingMain.tSeparateFile and _SettingsSeparate, so both
' combo boxes must keep their items in matching order. Every handler except txtAddExt_KeyPress
' catches its own exceptions, logs them to _AccessLog and shows a message box with its own M15xx
' code.
Option Explicit On

Imports System.IO
Imports CommonVB
Imports CommonVB.CommonFunc

''' <summary>メインフォーム</summary>
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region ""

    ''' <summary>全選択、全解除のクリックイベントを処理する</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub btnSelectAllNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click, btnSelectAll.Click
        ' One handler serves both buttons, and the sender decides whether the items end up checked
        ' or unchecked.
        Try
            Dim wChk As Boolean
            Dim wLv As New ListView
            Dim Item As ListViewItem

            Select Case True
                Case sender Is btnSelectAll
                    '全選択
                    wChk = True
                Case sender Is btnSelectNone
                    '全解除
                    wChk = False
            End Select

            ' ListViewRestore1 is used when it is visible and ListViewRestore2 otherwise, so only
            ' the list the user can see changes.
            If ListViewRestore1.Visible Then
                wLv = ListViewRestore1
            Else
                wLv = ListViewRestore2
            End If

            ' Every item is set, including items already in the target state, so one click always
            ' leaves the whole list uniform.
            For Each Item In wLv.Items
                Item.Checked = wChk
            Next
        Catch ex As Exception
            ' The failure is logged at error level as an OPERATION entry, with the method name
            ' taken by reflection and the exception message as text, and the user then sees the
            ' same message.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1524]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub btnPanel4Search_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel4Search.Click
        Try

            Dim frmSearch As New frmSearch

            ' The search form receives the selected backup set's destination folder and its
            ' cmbSetHide key before it is shown.
            frmSearch.SetBackupPath = _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).BackupToFolder
            frmSearch.SetIndex = cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)

            ' ShowDialog blocks until the search form closes, so the Dispose that follows runs
            ' only after the user is finished with it.
            frmSearch.ShowDialog(Me)

            frmSearch.Dispose()
            frmSearch = Nothing

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1525]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "ListView1 ノーマル"

    ''' <summary>TreeViewで選択されたtagに合わせてListView1に一覧を表示する</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub TreeViewRestore_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRestore.AfterSelect
        Try


            ' Choosing any node other than 任意のフォルダ clears the Tag of the 任意のフォルダ child under the
            ' first root node. ListViewRestore2_DoubleClick stores the last opened item text in
            ' that Tag, so moving to another node forgets it. The loop stops at the first match.
            If TreeViewRestore.SelectedNode.Text <> "任意のフォルダ" Then
                For Each searchNode As TreeNode In TreeViewRestore.Nodes(0).Nodes
                    If searchNode.Text = "任意のフォルダ" Then
                        searchNode.Tag = ""
                        Exit For
                    End If
                Next
            End If
            ' The generation controls are reset before the list is rebuilt, so a generation chosen
            ' for the previous node does not carry over to the new one.
            ResetControlGeneration()

            Dim tempGeneration As Integer

            Dim tempBackupfolder As String
            ' tempGeneration starts at -1 and tempBackupfolder starts empty. Both are passed to
            ' DispListViewRestore and SetBackupGeneration, and the value tempGeneration holds
            ' afterwards picks the tSetting entry whose SecurityMode is read below.
            tempGeneration = -1
            tempBackupfolder = ""

            ' The release-key button starts disabled and becomes enabled only in a branch below
            ' that finds SecurityMode set.
            btnReleaseKey.Enabled = False

            'リストの表示
            DispListViewRestore(e.Node, tempGeneration, tempBackupfolder)
            'プルダウンによる世代移動をセットする
            SetBackupGeneration(tempGeneration, tempBackupfolder)


            ' The node's display text is matched against the BackupKind strings. For these kinds,
            ' security mode enables the release-key button and disables search, and without
            ' security mode it is the reverse, so the two buttons are always opposite.
            Select Case e.Node.Text
                Case BackupKind(CommonFunc.enmBackupKind.uKobetu), _
                     BackupKind(CommonFunc.enmBackupKind.uSyuusei), _
                     BackupKind(CommonFunc.enmBackupKind.uMail), _
                     BackupKind(CommonFunc.enmBackupKind.uOutlook)
                    'ファイル、フォルダー、メール、Outlook
                    If _SettingsSeparate(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).tSetting(tempGeneration).SecurityMode Then
                        btnReleaseKey.Enabled = True
                        btnPanel4Search.Enabled = False
                    Else
                        btnReleaseKey.Enabled = False
                        btnPanel4Search.Enabled = True
                    End If
                ' For the event-log kind, search is enabled first and only a set SecurityMode
                ' flips it. The Count guard skips that check when tempGeneration is past the end:
                ' with three settings and tempGeneration 5, search stays on and the key button
                ' stays off.
                Case BackupKind(CommonFunc.enmBackupKind.uEvtlog)
                    btnReleaseKey.Enabled = False

                    btnPanel4Search.Enabled = True

                    If _SettingsSeparate(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).tSetting.Count > tempGeneration Then
                        If _SettingsSeparate(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).tSetting(tempGeneration).SecurityMode Then
                            btnReleaseKey.Enabled = True
                            btnPanel4Search.Enabled = False
                        End If
                    End If
                ' Any other node, including the root, disables both buttons.
                Case Else
                    btnReleaseKey.Enabled = False
                    btnPanel4Search.Enabled = False
            End Select

            ' The generation label goes back to 最新 after every new node choice, matching the reset
            ' done by ResetControlGeneration.
            lblGeneration.Text = "最新"

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1526]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>リストアモードによりフォルダ指定コントロールの有効無効を切り替える</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub rdbRestoreSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRestoreSelect2.CheckedChanged, rdbRestoreSelect1.CheckedChanged
        ' CheckedChanged fires on both radio buttons when the selection moves, once for the one
        ' turning off and once for the one turning on. Only the sender that is now checked changes
        ' anything, so the folder controls always follow the selected mode.
        Try
            Select Case True
                Case sender Is rdbRestoreSelect1
                    'リストアモード１
                    If rdbRestoreSelect1.Checked Then
                        ' Mode 1 disables the path box and its browse button, and mode 2 enables
                        ' them. In mode 2, btnDoAction_Click refuses to restore while the path is
                        ' empty.
                        btnRestoreOpenFolder.Enabled = False
                        txtRestoreFolderPath.Enabled = False
                    End If
                Case sender Is rdbRestoreSelect2
                    'リストアモード２
                    If rdbRestoreSelect2.Checked Then
                        btnRestoreOpenFolder.Enabled = True
                        txtRestoreFolderPath.Enabled = True
                    End If
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1527]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>リストア先フォルダの参照ボタンを押されたときのイベントを処理する</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub btnRestoreOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreOpenFolder.Click
        Try
            Dim oFolder As New FolderBrowserDialog

            oFolder.Description = "リストア先フォルダを指定してください。"

            ' Browsing starts at My Computer, so every drive can be reached from the top of the
            ' tree.
            oFolder.RootFolder = Environment.SpecialFolder.MyComputer

            ' On OK, the chosen folder gets an AirBackリストア subfolder plus the current date in
            ' yyyyMMdd form, so choosing D:\Work gives D:\Work\AirBackリストア\ followed by the eight
            ' date digits. Cancel leaves the text box as it was.
            If oFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtRestoreFolderPath.Text = Path.Combine(oFolder.SelectedPath, _
                                                         "AirBackリストア\" & _
                                                         Now.ToString("yyyyMMdd"))
            End If

            oFolder.Dispose()
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1528]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub btnDoAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDoDelete.Click, btnDoRestore.Click
        ' One handler serves both restore and delete. Both first require at least one checked item
        ' in the visible list. Each branch then builds a work list, runs RestoreOrDelete.DoAction
        ' and re-enables the form.
        Try
            Dim wLv As New Windows.Forms.ListView
            Dim Item As ListViewItem
            Dim bCheckOK As Boolean

            ' If both lists were visible, ListViewRestore2 would be used because it is assigned
            ' last. If neither is visible, wLv stays an empty new list view and the no-selection
            ' warning below appears.
            If ListViewRestore1.Visible Then
                wLv = ListViewRestore1
            End If
            If ListViewRestore2.Visible Then
                wLv = ListViewRestore2
            End If

            bCheckOK = False
            ' The loop keeps going after the first checked item, since bCheckOK only records
            ' whether any checked item exists.
            For Each Item In wLv.Items
                If Item.Checked Then
                    bCheckOK = True
                End If
            Next

            ' With nothing checked, the handler stops before any media check, dialog or form
            ' disabling takes place.
            If bCheckOK = False Then
                MessageBox.Show(Me, _
                                "選択チェックが入っていません。", _
                                "AirBack 注意", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Select Case True
                Case sender Is btnDoRestore
                    'リストア

                    'チェック
                    If rdbRestoreSelect2.Checked AndAlso txtRestoreFolderPath.Text = "" Then
                        'モード２のときフォルダパス未入力=NG
                        MessageBox.Show(Me, "任意フォルダが指定されていません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    ' DoCheckMedia receives the settings path and the backup set's destination
                    ' folder, encryption flag and pass phrase. A False result ends the restore
                    ' before the confirmation prompt.
                    If Not DoCheckMedia(_SetPath, _
                                        _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).BackupToFolder, _
                                        _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).IsEncryption, _
                                        _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).PassPhrase) Then
                        Exit Sub
                    End If

                    '実行確認
                    If MessageBox.Show(Me, "リストアを実行しますか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                        ' Cancelling the confirmation exits before the form is disabled, so
                        ' nothing needs to be put back.
                        Exit Sub
                    End If

                    ' The form stays disabled until each exit path below, including the Catch
                    ' block, sets Enabled back. This keeps the user from starting a second action
                    ' while the list is built and processed.
                    Me.Enabled = False
                    ' listUp.list collects the items to restore. cntF and cntD start at 0 and are
                    ' passed to the list builder and then to DoAction. bMailExist is read after
                    ' the build to decide whether to show the mail warning.
                    Dim listUp As New clsListForRestoreOrDelete
                    Dim enmRet As enmRetMakeList = enmRetMakeList.NG
                    Dim bMailExist As Boolean = False
                    Dim cntF As Long = 0
                    Dim cntD As Long = 0

                    ' ListViewRestore2 is tested first, so it decides whenever it is visible.
                    ' MakeListOfRestore2 also takes the backup set key as an Integer and the
                    ' generation string. MakeListOfRestore1 works from the folder in lblFolderKeep
                    ' and the name in lblHit.
                    Select Case True
                        Case ListViewRestore2.Visible
                            'リストア2
                            enmRet = MakeListOfRestore2(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)), _
                                                        GetGenerationString(), _
                                                        TreeViewRestore.SelectedNode.Name, _
                                                        rdbRestoreSelect2.Checked, _
                                                        txtRestoreFolderPath.Text, _
                                                        ListViewRestore2, _
                                                        listUp.list, _
                                                        cntF, _
                                                        cntD, _
                                                        bMailExist)
                        Case ListViewRestore1.Visible
                            'リストア1
                            enmRet = MakeListOfRestore1(TreeViewRestore.SelectedNode.Name, _
                                                        rdbRestoreSelect2.Checked, _
                                                        lblFolderKeep.Text, _
                                                        txtRestoreFolderPath.Text, _
                                                        lblHit.Text, _
                                                        ListViewRestore1, _
                                                        listUp.list, _
                                                        cntF, _
                                                        cntD, _
                                                        enmRX77SourceType.None)
                    End Select

                    ' CANCEL and NG are treated the same: the form is re-enabled and nothing runs,
                    ' with no further message from this handler.
                    If enmRet = enmRetMakeList.CANCEL Or enmRet = enmRetMakeList.NG Then
                        Me.Enabled = True
                        Exit Sub
                    End If

                    ' An OK result with an empty list still stops, showing a warning instead of
                    ' calling DoAction.
                    If listUp Is Nothing OrElse listUp.list.Count = 0 Then
                        MessageBox.Show(Me, "リストアできるものがありません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.Enabled = True
                        Exit Sub
                    End If

                    ' The mail-client warning appears only in restore mode 1 when bMailExist is
                    ' set. Choosing Cancel there stops before anything is logged or run.
                    If bMailExist AndAlso rdbRestoreSelect1.Checked Then
                        If MessageBox.Show(Me, _
                                           "リストア対象にメールクライアントが含まれています。" & vbCrLf & _
                                           "リストアが開始されると途中でキャンセルできません。" & vbCrLf & _
                                           "リストアを続行しますか？", _
                                           "AirBack 確認", _
                                           MessageBoxButtons.OKCancel, _
                                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                            Me.Enabled = True
                            Exit Sub
                        End If
                    End If
                    'ログ
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                        Now, _
                                        AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                        Me.Name, _
                                        System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", "ノーマルリストア実行", "", "")

                    ' A new RestoreOrDelete is created for each run and disposed right after
                    ' DoAction returns. The argument slot that carries bDeleteReadonly in the
                    ' delete branch is False here.
                    _RestoreOrDelete = New RestoreOrDelete

                    _RestoreOrDelete.DoAction(RestoreOrDelete.enmActModeUI.Restore, _
                                              listUp.list, _
                                              Me, _
                                              _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)), _
                                              rdbRestoreSelect1.Checked, _
                                              False, _
                                              cntF, _
                                              cntD, _
                                              False, _
                                              False, _
                                              False, _
                                              False)

                    If _RestoreOrDelete IsNot Nothing Then _RestoreOrDelete.Dispose()
                    If listUp IsNot Nothing Then listUp.Dispose()

                    Me.Enabled = True

                Case sender Is btnDoDelete
                    '削除
                    '削除の確認ダイアログを表示
                    Dim dlgDeleteReadonly As New dlgDeleteReadonly
                    ' The dialog result decides read-only handling: Yes includes read-only items,
                    ' Ignore skips them, and Cancel disposes the dialog and exits. Any other
                    ' result continues with bDeleteReadonly False.
                    Dim bDeleteReadonly As Boolean = False
                    Select Case dlgDeleteReadonly.ShowDialog()
                        Case Windows.Forms.DialogResult.Yes
                            'yes 読み取り専用も削除
                            bDeleteReadonly = True
                        Case Windows.Forms.DialogResult.Ignore
                            '読み取り専用は無視
                            bDeleteReadonly = False
                        Case Windows.Forms.DialogResult.Cancel
                            '取り消し
                            dlgDeleteReadonly.Dispose()
                            Exit Sub
                    End Select
                    ' The form is disabled only after the dialog has closed, and the dialog is
                    ' disposed on both the cancel path and the continue path.
                    Me.Enabled = False

                    dlgDeleteReadonly.Dispose()

                    Dim listUp As New clsListForRestoreOrDelete
                    Dim enmRet As enmRetMakeList = enmRetMakeList.NG
                    Dim cntF As Long = 0
                    Dim cntD As Long = 0
                    ' As with restore, ListViewRestore2 takes priority. The delete builders
                    ' receive the selected tree node itself rather than its name.
                    Select Case True
                        Case ListViewRestore2.Visible
                            ''削除2
                            enmRet = MakeListOfDelete2(TreeViewRestore.SelectedNode, _
                                                       ListViewRestore2, _
                                                       listUp.list, _
                                                       cntF, _
                                                       cntD)
                        Case ListViewRestore1.Visible
                            ''削除1
                            enmRet = MakeListOfDelete1(TreeViewRestore.SelectedNode, _
                                                       ListViewRestore1, _
                                                       listUp.list, _
                                                       cntF, _
                                                       cntD)
                    End Select

                    ' CANCEL or NG re-enables the form and stops without a message, while an empty
                    ' list gets its own warning below.
                    If enmRet = enmRetMakeList.CANCEL Or enmRet = enmRetMakeList.NG Then
                        Me.Enabled = True
                        Exit Sub
                    End If

                    If listUp Is Nothing OrElse listUp.list.Count = 0 Then
                        MessageBox.Show(Me, "削除できるものがありません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.Enabled = True
                        Exit Sub
                    End If

                    'ログ
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                        Now, _
                                        AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                        Me.Name, _
                                        System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", "ノーマル削除実行", "", "")


                    ' The call matches the restore call except for the Delete mode and the
                    ' bDeleteReadonly value chosen in the dialog.
                    _RestoreOrDelete = New RestoreOrDelete

                    _RestoreOrDelete.DoAction(RestoreOrDelete.enmActModeUI.Delete, _
                                              listUp.list, _
                                              Me, _
                                              _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)), _
                                              rdbRestoreSelect1.Checked, _
                                              False, _
                                              cntF, _
                                              cntD, _
                                              bDeleteReadonly, _
                                              False, _
                                              False, _
                                              False)

                    If _RestoreOrDelete IsNot Nothing Then _RestoreOrDelete.Dispose()
                    If listUp IsNot Nothing Then listUp.Dispose()

                    Me.Enabled = True

                    '================================================================================
                    'リストを再表示
                    '================================================================================
                    Select Case True
                        ' After deletion the visible list is rebuilt so removed entries disappear.
                        ' The tree-based list is regenerated from the selected node with
                        ' generation -1 and no folder. ListViewRestore1 is refilled for the folder
                        ' held in lblFolderKeep.
                        Case ListViewRestore2.Visible
                            'リストア2はツリー
                            DispListViewRestore(TreeViewRestore.SelectedNode, -1, "")
                        Case ListViewRestore1.Visible
                            '世代一覧
                            DispFileAndFolder(GetGenerationString, _
                                              CommonFunc.enmBackupKind.uEvtlog.ToString(), _
                                              lblFolderKeep.Text, _
                                              ListViewRestore1, _
                                              "")
                    End Select
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            ' The form is re-enabled before the message box, so an exception raised after
            ' Me.Enabled = False does not leave the form locked.
            Me.Enabled = True
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1529]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "ListView 共通"

    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub ListViewRestore1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewRestore1.ColumnClick
        Try
            ' One sort order is shared by all columns. The first click sorts descending and each
            ' later click flips the order, even on a different column: clicking column 1 sorts
            ' descending by date, and then clicking column 0 sorts ascending by name.
            Select Case _ListViewSortOrder
                Case System.Windows.Forms.SortOrder.None
                    _ListViewSortOrder = SortOrder.Descending
                Case System.Windows.Forms.SortOrder.Ascending
                    _ListViewSortOrder = SortOrder.Descending
                Case System.Windows.Forms.SortOrder.Descending
                    _ListViewSortOrder = SortOrder.Ascending
            End Select

            Dim vSortItem As ListViewItemComparer.enmSortItem = ListViewItemComparer.enmSortItem.strText
            ' Only column 0 (name) and column 1 (date) get a comparison kind; any other column is
            ' sorted with enmSortItem.strText.
            Select Case e.Column
                Case 0
                    'ファイル名カラム 名称
                    vSortItem = ListViewItemComparer.enmSortItem.strText
                Case 1
                    '日付カラム 最終更新日時
                    vSortItem = ListViewItemComparer.enmSortItem.FullDate
            End Select

            ' Assigning ListViewItemSorter sorts the items at once. Clearing it straight away
            ' keeps that order without re-sorting items that are added later.
            ListViewRestore1.ListViewItemSorter = New ListViewItemComparer(e.Column, _ListViewSortOrder, vSortItem)

            ListViewRestore1.ListViewItemSorter = Nothing

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1530]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub ListViewRestore1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewRestore1.DoubleClick

        Try
            ' The hit test uses the point held in _ListViewHitPoint, not the current cursor
            ' position, and items without a Tag are ignored.
            Dim ht As ListViewHitTestInfo = ListViewRestore1.HitTest(_ListViewHitPoint)
            If ListViewRestore1.Items(ht.Item.Index).Tag Is Nothing Then
                Exit Sub
            End If

            ' The Tag is joined to the folder in lblFolderKeep and checked as a file. An existing
            ' file is left alone. Otherwise the Tag is taken as a folder and ListViewRestore1 is
            ' refilled with its contents, which is how the user walks down the folders.
            If IO.File.Exists(Path.Combine(lblFolderKeep.Text, ListViewRestore1.Items(ht.Item.Index).Tag.ToString())) = True Then
            Else
                DispFileAndFolder(GetGenerationString(), _
                                  CommonFunc.enmBackupKind.uEvtlog.ToString(), _
                                  ListViewRestore1.Items(ht.Item.Index).Tag.ToString(), _
                                  ListViewRestore1, _
                                  "")
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1532]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub ListViewRestore2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewRestore2.DoubleClick

        Try
            Dim ht As ListViewHitTestInfo = ListViewRestore2.HitTest(_ListViewHitPoint)


            ' For the mail-client and Outlook-client nodes a double-click does nothing.
            If TreeViewRestore.SelectedNode.Name = CommonFunc.enmBackupKind.uMailClient.ToString() Or _
               TreeViewRestore.SelectedNode.Name = CommonFunc.enmBackupKind.uOutlookClient.ToString() Then
                Exit Sub
            End If


            If ListViewRestore2.Items(ht.Item.Index).Tag Is Nothing Then
                Exit Sub
            End If

            Dim startFolder As String
            ' Under 任意のフォルダ, the node's Tag records the double-clicked item text, which
            ' TreeViewRestore_AfterSelect clears when another node is chosen.
            If TreeViewRestore.SelectedNode.Text = "任意のフォルダ" Then
                TreeViewRestore.SelectedNode.Tag = ht.Item.Text
                startFolder = GetTargetBase(enmRX77SourceType.LD, _
                                            _SettingMain.tSeparateFile(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).BackupToFolder)
            End If

            ' A single trailing backslash is removed before the name goes to lblHit, so C:\Data\
            ' becomes C:\Data and C:\Data stays as it is. lblHit is later passed to
            ' MakeListOfRestore1.
            Dim strName As String = ht.Item.Text
            If strName.Substring(strName.Length - 1, 1) = "\" Then
                lblHit.Text = strName.Remove(strName.Length - 1, 1)
            Else
                lblHit.Text = strName
            End If


            ' The item's Tag names the folder whose contents fill ListViewRestore1.
            ' ListViewRestore2 is then hidden and disabled, so later button handlers treat
            ' ListViewRestore1 as the visible list.
            DispFileAndFolder(GetGenerationString(), _
                              CommonFunc.enmBackupKind.uEvtlog.ToString(), _
                              ListViewRestore2.Items(ht.Item.Index).Tag.ToString(), _
                              ListViewRestore1, _
                              "")

            ListViewRestore2.Visible = False
            ListViewRestore2.Enabled = False
            btnReleaseKey.Enabled = False

            ' Settings entries from index 6 to the last are scanned for one whose first
            ' BackupObject equals the item text. A match in security mode enables the release-key
            ' button, and further matches can only leave it enabled.
            For intCnt As Integer = 6 To _SettingsSeparate(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).tSetting.Count - 1
                If _SettingsSeparate(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).tSetting(intCnt).BackupObject(0) = ht.Item.Text Then
                    If _SettingsSeparate(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex)).tSetting(intCnt).SecurityMode Then
                        btnReleaseKey.Enabled = True
                    End If
                End If
            Next
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1533]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>イベントのデリゲータ</remarks>
    Private Sub txtAddExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddExt.KeyPress
        'Backspaceは常に許可
        If e.KeyChar = vbBack Then
            Exit Sub
        End If
        '*は許可
        If e.KeyChar = "*"c Then
            Exit Sub
        End If
        'Ctrl+vは許可
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            ' Keys typed while Ctrl is held skip every check below, so text that arrives through a
            ' Ctrl combination, such as a paste, is not filtered here.
            Exit Sub
        End If
        'ファイル名に使用できない文字は無視
        For Each cData As Char In System.IO.Path.GetInvalidFileNameChars
            If e.KeyChar = cData Then
                e.Handled = True
            End If
        Next
        'カンマは無視
        If e.KeyChar = ","c Then
            e.Handled = True
        End If
    End Sub

#End Region
End Class
