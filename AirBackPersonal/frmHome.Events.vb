' Event handlers for the home form: the Load handler sets up the mode-dependent look, the caption,
' the wizard lists and the option data, and then opens the welcome screen. Every top-level
' navigation goes through btnCommon_Click. It asks CheckBeforeScrSetting whether the current
' screen (_eScrMode) may be left, sets _eScrMode to OtherMode, and hands off to a per-screen
' handler that picks the panel shown in ManagePanels. Those per-screen handlers call
' CheckBeforeScrSetting again and set their own _eScrMode value once their panel is filled. A
' timer compares the last stored drive list (_lstDrive) with the newest one (_lstChgDrives) and
' re-initialises every backup-to setting when they differ. Failures are written to _AccessLog and
' shown in a message box that carries a handler-specific code (M1501–M1510).
Imports System.IO
Imports AirBackSupport
Imports CommonVB
Imports CommonVB.CommonFunc
Imports AccessLog.AccessLog
Imports ProgressStep
Imports SetBackupFrom
Imports SetBackupTo
Imports DispDriveInfo
Imports CommunicateAgent

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "イベント"
    ''' <summary>
    ''' フォームのLoadイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmHome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception in Load is logged and shown as M1501, but the form is not closed, so
        ' controls after the failing step keep their designer state.
        Try
            ' HomeForm marks normal mode. The switch to the simple mode below sets EasyForm.
            My.Settings.ActMode = enmActFrm.HomeForm    'ユーザーモードをノーマルに更新

            '背景画像の保存
            _imgPanelHomeSave = PanelHome.BackgroundImage

            '表示モードによる変更処理
            If (_eModeAct = enmModeAct.LITE) Then
                ' The caption is changed here before " Version …" is appended at the end of Load,
                ' so in LITE mode the version follows the changed caption.
                Me.Text = ChgFormCaption(Me.Text)   'フォームのタイトル変更
                ' The original background was stored in _imgPanelHomeSave just above, so that
                ' field keeps the normal image even after the LITE image replaces it.
                PanelHome.BackgroundImage = CType(_rm.GetObject("BACK_Normal_LITE"), System.Drawing.Bitmap)    'ライトモード用の背景画像
            End If

            'ベクトル対応表示（ユーザーモードの変更があってもユーザーモードに依存しないため）
            If (_eModeAct = enmModeAct.LITE) Then
                'ライトの時、ベクトル表示
                Me.lblVector.Enabled = True     '「対応記号について」 ラベル表示
                ' Both Enabled and Visible are set in each branch, so the state of the vector
                ' label and button follows _eModeAct alone, whatever the designer defaults are.
                Me.lblVector.Visible = True
                Me.btnAccessVector.Enabled = True   '「対応記号について」ボタン表示
                Me.btnAccessVector.Visible = True
            Else
                '通常版の時、ベクトル非表示
                Me.lblVector.Enabled = False
                ' Non-LITE mode hides and disables the same two controls that the LITE branch
                ' shows.
                Me.lblVector.Visible = False
                Me.btnAccessVector.Enabled = False
                Me.btnAccessVector.Visible = False
            End If

            ' The display entry is logged before the remaining setup, so it is written even when a
            ' later step throws.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.INFORMATION, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", "ノーマル画面表示", "", "")

            ' The handler is added once per Load and removed in frmHome_FormClosed; hiding the
            ' form (as the mode switch does) does not remove it.
            AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
            'フォームを中央表示にする
            If My.Settings.LocationFrmHome = _FirstPoint Then
                ' _FirstPoint marks "no saved position", so the form is centred on the primary
                ' screen. For a 1920×1080 screen and an 801×600 form, 960 − 400.5 = 559.5 rounds
                ' to 560 (CInt rounds to even), giving (560, 240).
                My.Settings.LocationFrmHome = New Point(CInt(Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2), _
                                                        CInt(Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2))
            End If

            ' Layout stays suspended while the controls below change, and resumes once everything,
            ' including the first screen switch, is done.
            Me.SuspendLayout()

            'バージョン設定情報を反映する
            Dim verMain As String = ""
            Dim verAgent As String = ""
            ' Called with False here, while the version dialog and the support screen pass True;
            ' only verMain is used in Load.
            GetMeVersionWithAgent(verMain, verAgent, False)    'バージョン取得
            ' "Version " and the version are appended directly to whatever caption is already
            ' there, including the LITE caption set above.
            Me.Text &= "Version " & verMain
            lblVersion.Text = verMain

            '次の処理のために変数を初期化する
            _TabPageManagerTo = New TabPageManager(TabBackupTo)
            ' The tab managers and setting lists must exist before btnSetBackup_Click or
            ' tmrWatch_Tick run, because both iterate or clear them without a Nothing check.
            _SetBackupTo = New List(Of SetBackupTo.SetBackupTo)
            ' ProgressStep1 belongs to the backup-to wizard (ManagedPanel3), which has four steps.
            ProgressStep1.ProgressMax = 4
            _TabPageManagerFrom = New TabPageManager(TabBackupFrom)
            _SetBackupFrom = New List(Of SetBackupFrom.SetBackupFrom)
            ' ProgressStep2 belongs to the backup-from wizard (ManagedPanel2), which has five
            ' steps.
            ProgressStep2.ProgressMax = 5

            'ウェルカム画面：パネル6の初期化
            InitPanel6()

            'バックアップ元設定（相手先）画面：バックアップ元アイコンを設定
            picCurrentIcon.Image = GetIconImage(_SettingMain.RelationExt, My.Resources.AirBackIcon.ToBitmap, True)

            ' Mono draws no text in a right-aligned NumericUpDown: the days are shown left-aligned.
            nudSaveInterval.TextAlign = HorizontalAlignment.Left
            '事前にオプション画面の設定を読み込んでおく
            SetCommon1Data()
            ' All three option panels are filled at startup; btnSetCommon_Click fills the chosen
            ' one again each time its panel is opened.
            SetCommon2Data()
            SetCommon3Data()

            '読み込み開始画面は常にホーム画面にする
            Call btnCommon_Click(btnHome, e)

            ' btnCommon_Click suspends and resumes layout itself, but suspensions nest, so the
            ' pending layout is carried out only by this outer ResumeLayout.
            Me.ResumeLayout()

        Catch ex As Exception
            ' The error is logged as OPERATION/ERR with the method name, in the same way as every
            ' handler in this file.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1501]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' frmHomeがクローズしたときに発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmHome_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' AddressOf builds a new delegate equal to the one added in Load, so removal works;
            ' any exception is swallowed so that closing never fails here.
            RemoveHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' タイマー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrWatch.Tick
        ' Runs on each tick, but does work only while the backup-to panel is shown; a detected
        ' change re-initialises all backup-to settings from the refreshed drive list.
        Try
            ' ManagedPanel3 is the backup-to panel, selected in the btnSetBackup2 branch of
            ' btnSetBackup_Click.
            If (ManagedPanel3.Visible = False) Then
                Exit Sub
            End If
            ' Without a new list there is nothing to compare, so no refresh happens.
            If (_lstChgDrives Is Nothing) Then  'エージェントがデータを返していない場合
                Exit Sub
            End If
            ' The empty branch falls through to DETECT_CHANGED. The first tick with data therefore
            ' always refreshes and stores the first baseline in _lstDrive.
            If (_lstDrive Is Nothing) Then
                'バックアップ先設定画面が表示された場合には起動
            Else
                ' Both arrays are known to be non-Nothing here, so this test always passes.
                If (Not _lstDrive Is Nothing) And (Not _lstChgDrives Is Nothing) Then
                    ' A different number of entries, e.g. 3 stored versus 4 new, counts as a
                    ' change without comparing the contents.
                    If (_lstDrive.Length <> _lstChgDrives.Length) Then
                        GoTo DETECT_CHANGED
                    Else
                        Dim dats() As String
                        Dim chgs() As String
                        For ix As Integer = 0 To _lstDrive.Length - 1
                            ' Each entry is split on commas, and only fields 0 and 1 are compared;
                            ' an entry with no comma makes index 1 throw, which is logged and
                            ' rethrown below.
                            dats = Split(_lstDrive(ix), ",")
                            chgs = Split(_lstChgDrives(ix), ",")
                            ' Entries are compared position by position, so the same entries in a
                            ' different order also count as a change.
                            If (dats(0) <> chgs(0)) Then
                                GoTo DETECT_CHANGED
                            End If
                            ' Field 0 is already equal at this point, so this compares field 1
                            ' only, e.g. "A,1" against "A,2" jumps to the refresh.
                            If (dats(0) = chgs(0)) And (dats(1) <> chgs(1)) Then
                                GoTo DETECT_CHANGED
                            End If
                        Next
                        ' Identical lists leave _lstDrive as it is and skip both the refresh and
                        ' the re-initialisation.
                        Exit Sub    '変更がない場合は抜ける
                    End If
                End If
            End If

DETECT_CHANGED:
            'ドライブ状況に変更が発生している場合
            Dim mySingeton As CommonVB.SingletonDrives = CommonVB.SingletonDrives.GetInstance()
            ' The shared drive list is refreshed first, so every InitControl call below sees the
            ' same updated instance.
            mySingeton.doRefresh()    'ドライブ一覧を更新
            '各SetBackupToでは、変更ドライブを検知して対象のドライブが削除された場合には設定を削除する
            '追加及び内容変更の判定をする
            For ix As Integer = 0 To _SetBackupTo.Count - 1
                ' Each backup-to setting is re-initialised with the refreshed singleton and
                ' _TimeOut.
                _SetBackupTo(ix).InitControl(mySingeton, _TimeOut, False, True)
            Next
            ' A cloned array becomes the new baseline, so later ticks compare against this
            ' snapshot until another change is seen.
            _lstDrive = CType(_lstChgDrives.Clone, String())    'エージェントからの情報に更新
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            ' The exception is rethrown with the method name appended instead of being shown,
            ' unlike the click handlers.
            Throw New ApplicationException(ex.Message & vbNewLine & System.Reflection.MethodBase.GetCurrentMethod().Name)    '呼び出し元でエラー処理をする
        End Try
    End Sub
    ''' <summary>
    ''' ListViewPanel9（復元用リスト）のコラムがクリックされた時によびだされるイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewPanelLog_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewPanel9.ColumnClick
        ' One _ListViewSortOrder is shared by all columns, so clicking a new column flips the
        ' previous direction instead of starting fresh. From None the first click gives
        ' Descending, the next Ascending, then Descending again.
        Dim sortItem As ListViewItemComparer.enmSortItem
        Try
            'Set the ListViewItemSorter property to a new ListViewItemComparer
            'object. Setting this property immediately sorts the ListView using
            'the ListViewItemComparer object.
            Select Case (_ListViewSortOrder)
                Case SortOrder.None
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Ascending
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Descending
                    _ListViewSortOrder = SortOrder.Ascending
            End Select
            ' Column 1 is sorted by FullDate; every other column is compared as text.
            Select Case (e.Column)
                Case 1      '日付
                    sortItem = ListViewItemComparer.enmSortItem.FullDate
                Case Else
                    sortItem = ListViewItemComparer.enmSortItem.strText    'その他の項目
            End Select
            ' The comparer is attached only for the moment it takes to sort, then detached on the
            ' next line, so items added later are not re-sorted automatically.
            CType(sender, ListView).ListViewItemSorter = New ListViewItemComparer(e.Column, _ListViewSortOrder, sortItem)
            'ソートが完了したとき、ListViewItemSorterをnullに戻しておくとよい
            CType(sender, ListView).ListViewItemSorter = Nothing
        Catch ex As System.Exception
            ' A sort failure is logged and shown as M1502; the list keeps its previous order.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1502]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "その他の処理"
    ''' <summary>
    ''' 半角数字と英字のみ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtlkey_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Allows only ASCII digits, A–Z, a–z and backspace; any other character, including
        ' full-width ones, is marked handled so the text box never inserts it.
        If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And _
            (e.KeyChar < "A"c Or e.KeyChar > "Z"c) And _
            (e.KeyChar < "a"c Or e.KeyChar > "z"c) And _
            (e.KeyChar <> vbBack)) Then
            ' Handled = True drops the character from this key press only.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' バージョン情報の表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblVersion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.DoubleClick
        ' The dialog passes True, the same as the support screen, and shows both the UI and the
        ' agent version.
        Dim verMain As String = ""
        Dim verAgent As String = ""
        GetMeVersionWithAgent(verMain, verAgent, True)    'バージョン取得
        MessageBox.Show(Me, "Version UI:" & verMain & vbCrLf & "Version AG:" & verAgent, "バージョン情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "画面切り替え"
    ''' <summary>
    ''' 各種画面ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click, btnOption.Click, _
                                                                        btnBackup.Click, btnRestore.Click, btnHome.Click, btnChangeMode.Click, _
                                                                        btnLog.Click, btnSupport.Click
        ' If CheckBeforeScrSetting refuses to leave the current screen, the method returns before
        ' touching layout, button colours or _eScrMode.
        Try
            If (CheckBeforeScrSetting(_eScrMode, enmScrMode.OtherMode, True) = False) Then
                'エラー発生時は遷移を中断する
                Exit Sub
            End If
            ' OtherMode is set before the hand-off, so each per-screen handler's own
            ' CheckBeforeScrSetting call sees OtherMode as the screen being left.
            _eScrMode = enmScrMode.OtherMode

            '画面配置変更（多重高速化）
            Me.SuspendLayout()

            'ボタンの背景色を変更する
            ChangeButtonLayout(CType(sender, Button))

            '遷移先の画面に応じる
            Select Case True
                ' Select Case True with Is compares control references, and the first matching
                ' case wins.
                Case sender Is btnHome
                    btnWelcome_Click(btnWelcome, e)             'ウェルカム画面の表示
                Case sender Is btnBackup
                    ' The backup button always opens the backup-from step (btnSetBackup1), which
                    ' itself requires at least one backup-to entry.
                    btnSetBackup_Click(btnSetBackup1, e)        'バックアップをする設定画面の表示
                Case sender Is btnRestore
                    btnRestoreAndDel_Click(btnRestoreAndDel, e) 'リストア設定及び削除画面の表示
                Case sender Is btnOption
                    btnSetCommon_Click(btnSetCommon1, e)        '共通設定画面の表示
                Case sender Is btnLog
                    btnLogKind_Click(btnLogKind1, e)            'ログ管理画面
                Case sender Is btnSupport
                    ' The wait cursor stays on while the versions, proxy settings and support
                    ' control are prepared; the Catch also restores it.
                    Me.Cursor = Cursors.WaitCursor      'カーソルの状態をビジーにする
                    'サポート送信用に必要な情報をセットする
                    Dim verMain As String = ""  'MainVerMain.Versionと異なる（ハイフン排除）
                    Dim verAgent As String = ""
                    ' verMain is collected here for the support control through VersionMain.
                    GetMeVersionWithAgent(verMain, verAgent, True)    'バージョン取得
                    '送信用データのパスを作成する
                    Dim pathLogSend As String = IO.Path.Combine(Environment.GetFolderPath( _
                                        Environment.SpecialFolder.ApplicationData), _
                                        "RI\" & Path.GetFileNameWithoutExtension(Application.ExecutablePath))
                    Dim fIniName As String = Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
                    ' The collector instance is handed to the support control through
                    ' SetSupportFileCollector below.
                    Dim inst As New clsCopySupportFiles()

                    'サポート表示
                    Dim proxyUser As String = ""
                    Dim proxyPass As String = ""
                    Dim proxyDomain As String = ""
                    Dim isProxyAuth As Boolean = False
                    Dim isProxyConnect As Boolean = False
                    ' The proxy values are read from My.Settings into the local variables, which
                    ' are then both assigned to the control and passed to Init.
                    GetSettingProxy(My.Settings, proxyUser, proxyPass, proxyDomain, isProxyAuth)

                    UserControlSupport.ModeDebug = _debugMode
                    UserControlSupport.VersionMain = verMain
                    UserControlSupport.logDirectory = _LogPath   'ログパス
                    UserControlSupport.SetSupportFileCollector = inst    'サポートに使うファイル収集クラスへの参照を渡す
                    ' The proxy user and password are set on the control and passed to Init as
                    ' well.
                    UserControlSupport.proxyUser = proxyUser
                    UserControlSupport.proxyPass = proxyPass

                    ' These four status variables are declared without values, passed to Init, and
                    ' not read afterwards here.
                    Dim qtyLicence As AirBackSupport.userControlSupport.enmQtyLicence
                    Dim stateLicence As AirBackSupport.userControlSupport.enmRegistedLicence
                    Dim stateUser As AirBackSupport.userControlSupport.enmRegistedUserInfo
                    Dim stateTimeLimit As AirBackSupport.userControlSupport.enmTimeLimit

                    ' IIf returns Object, so its result is cast to Boolean; the first argument is
                    ' True only in LITE mode.
                    UserControlSupport.Init(CType(IIf((_eModeAct = enmModeAct.LITE), True, False), Boolean), False, Path.Combine(pathLogSend, fIniName), _
                                            False, False, False, False, _
                                             stateLicence, stateTimeLimit, qtyLicence, stateUser, proxyUser, proxyPass, proxyDomain, isProxyAuth, isProxyConnect, False)
                    ' Proxy settings are saved back only when isProxyConnect is True after Init;
                    ' otherwise My.Settings stays as it was read.
                    If (isProxyConnect = True) Then
                        SaveSettingProxy(proxyUser, proxyPass, proxyDomain, isProxyAuth, My.Settings)
                    End If
                    ' The cursor is restored before the support panel is shown.
                    Me.Cursor = Cursors.Default 'カーソルの状態をビジーから戻す
                    ManagePanels.SelectedPanel = ManagedPanel11  'サポート送信画面の表示
                ' Cancel must call ResumeLayout itself, because Exit Sub skips the ResumeLayout at
                ' the end of the Try; _eScrMode has already become OtherMode at that point.
                Case sender Is btnChangeMode
                    If (MessageBox.Show(Me, "かんたんモードに切り替えます。よろしいですか？", "AirBack 確認", _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel) Then
                        Me.ResumeLayout()
                        Exit Sub
                    End If
                    ' The easy mode is saved at once, so it persists even if the program ends
                    ' while the easy menu is showing.
                    My.Settings.ActMode = enmActFrm.EasyForm    'ユーザーモードをスタートアップモードに更新
                    My.Settings.Save()
                    'スタートアップフォームを表示する
                    If (_frmEasyMenu Is Nothing) OrElse (_frmEasyMenu.IsDisposed = True) Then  '初回起動
                        'スタートアップフォームの作成
                        _frmEasyMenu = New frmEasyMenu
                    End If
                    _frmEasyMenu.Show()         'スタートアップフォームの表示
                    ' Hiding rather than closing keeps this form alive, so FormClosed does not run
                    ' and the settings handler stays registered.
                    Me.Hide()                           'ウィンドウを隠す
                Case sender Is btnClose
                    ' Settings are saved before Close, which then raises FormClosed and removes
                    ' the settings handler.
                    My.Settings.Save()
                    Me.Close()
            End Select
            '画面配置変更再開
            Me.ResumeLayout()
            '編集内容を反映させる（多重処理高速化）
        Catch ex As Exception
            ' The Catch resets the cursor and resumes layout, so a failure partway through a
            ' screen switch does not leave the form busy or frozen.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            Me.Cursor = Cursors.Default 'カーソルの状態をビジーから戻す
            Me.ResumeLayout()
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1503]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' ウェルカム画面
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnWelcome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWelcome.Click
        Try
            ' The welcome panel needs no CheckBeforeScrSetting call and leaves _eScrMode
            ' unchanged.
            ManagePanels.SelectedPanel = ManagedPanel1
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1504]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "バックアップ設定"
    ''' <summary>
    ''' バックアップ設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSetBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetBackup1.Click, btnSetBackup2.Click
        ' Two wizard entries share this handler: btnSetBackup1 opens backup-from (ManagedPanel2)
        ' and btnSetBackup2 opens backup-to (ManagedPanel3). Both rebuild their lists and tabs
        ' from _SettingMain.tSeparateFile on every visit.
        Try
            Select Case True
                Case sender Is btnSetBackup1
                    ' Passes False as the third argument, unlike btnCommon_Click, which passes
                    ' True.
                    If (CheckBeforeScrSetting(_eScrMode, enmScrMode.BackupMode1, False) = False) Then
                        'エラー発生時は遷移を中断する
                        Exit Sub
                    End If
                    'バックアップ先設定があるか調べる
                    If (_SettingMain.tSeparateFile Is Nothing) OrElse (_SettingMain.tSeparateFile.Count = 0) Then
                        ' With no backup-to entries, the method returns before the panel switch.
                        ' When reached through btnCommon_Click, the button colours have already
                        ' changed and _eScrMode is OtherMode.
                        MessageBox.Show(Me, "バックアップ先設定がない場合は、" & vbCrLf & "バックアップ元設定はできません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    'バックアップ元設定画面の表示
                    ManagePanels.SelectedPanel = ManagedPanel2

                    '表示ボタンの背景色を変更
                    btnSetBackup1.BackColor = Color.Gold
                    btnSetBackup2.BackColor = Color.WhiteSmoke

                    '初期化
                    _SetBackupFrom.Clear()                  'バックアップ元設定内容の初期化
                    ' The list, the tab pages and the tab manager's record are all cleared, so no
                    ' old tab survives into the rebuild below.
                    TabBackupFrom.TabPages.Clear()          'バックアップ先設定画面変数(TabBackupFrom)内容の初期化
                    Call _TabPageManagerFrom.RemoveAllTabPage()
                    'ボタンの状態を初期化
                    SetButtonSet3(SetBackupFrom.SetBackupFrom.enmPage.Next1)

                    'バックアップ先をコントロールに反映
                    If (_SettingMain.tSeparateFile Is Nothing) Then
                        btnComm32.Enabled = False            'バックアップ元設定をすべて削除ボタン
                        btnComm33.Enabled = False             '次へボタン
                    Else
                        ' Fills _SetBackupFrom and the backup-from tabs from the backup-to entries
                        ' and _SettingsSeparate.
                        SetPanelBackupFrom(_SetBackupFrom, _SettingMain.tSeparateFile, _SettingsSeparate)
                        ' The progress bar is reset and then advanced once, so the backup-from
                        ' wizard starts one step in.
                        ProgressStep2.StepInit()
                        ProgressStep2.StepUp()
                        ' _eScrMode is set only after the panel is filled, so an exception in
                        ' SetPanelBackupFrom leaves the previous mode in place.
                        _eScrMode = enmScrMode.BackupMode1  'パネル動作中フラグをセット
                        If (_SetBackupFrom.Count > 0) Then
                            ' Backup-from starts with selected tab −1, while backup-to starts with
                            ' 0.
                            _IndexTabOfBackupFrom = -1      '選択タブ番号を初期化
                        End If
                        btnSetBackup1.Focus()   'ボタンにフォーカス設定
                    End If
                Case sender Is btnSetBackup2
                    ' Unlike backup-from, the backup-to panel is shown even when there are no
                    ' entries, so new ones can be added.
                    If (CheckBeforeScrSetting(_eScrMode, enmScrMode.BackupMode2, False) = False) Then
                        'エラー発生時は遷移を中断する
                        Exit Sub
                    End If
                    'バックアップ先設定画面の表示
                    ManagePanels.SelectedPanel = ManagedPanel3

                    '表示ボタンの背景色を変更
                    btnSetBackup1.BackColor = Color.WhiteSmoke
                    btnSetBackup2.BackColor = Color.Gold

                    '初期化
                    _SetBackupTo.Clear()                    'バックアップ先設定内容の初期化
                    TabBackupTo.TabPages.Clear()            'バックアップ先設定画面変数(TabBackupTo)内容の初期化
                    Call _TabPageManagerTo.RemoveAllTabPage()

                    'ボタンの状態を初期化
                    SetButtonSet2(SetBackupTo.SetBackupTo.enmPage.Confirm)

                    'バックアップ先をコントロールに反映
                    SetPanelBackupTo(_SetBackupTo, _SettingMain.tSeparateFile)

                    ' With no entries the delete-all and next buttons are disabled and _eScrMode
                    ' is not set to BackupMode2.
                    If (_SettingMain.tSeparateFile Is Nothing) OrElse (_SettingMain.tSeparateFile.Count = 0) Then
                        btnComm22.Enabled = False    'バックアップ先設定をすべて削除ボタン
                        btnComm23.Enabled = False   '次へボタン
                    Else
                        ProgressStep1.StepInit()
                        ' The backup-to progress bar is reset and also hidden.
                        ProgressStep1.Visible = False
                        _eScrMode = enmScrMode.BackupMode2  'パネル動作中フラグをセット
                        If (_SetBackupTo.Count > 0) Then
                            ' The first tab is marked selected only when at least one setting
                            ' exists.
                            _IndexTabOfBackupTo = 0         '選択タブ番号を初期化
                        End If
                        btnSetBackup2.Focus()    'ボタンにフォーカス設定
                    End If
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1505]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "リストア設定及び削除"
    ''' <summary>
    ''' リストア設定及び削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRestoreAndDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreAndDel.Click
        ' Fills the restore combo box from the backup-to entries. Each visible item's index into
        ' tSeparateFile is kept in cmbSetHide, whose items run parallel to cmbSelBackupSet.
        Dim localNickname As String
        Try
            'リストアポイント変換のために必要
            cmbSelBackupSet.Items.Clear()
            cmbSetHide.Items.Clear()
            '初期化
            ListViewRestore1.Items.Clear()
            ListViewRestore2.Items.Clear()
            '初期の表示をリストA表示にする
            ListViewRestore2.Location = ListViewRestore1.Location
            ListViewRestore2.Size = ListViewRestore1.Size
            ListViewRestore2.Visible = False
            ListViewRestore2.Enabled = False

            'リストア元指定
            If (_SettingMain.tSeparateFile Is Nothing) Then
            Else
                localNickname = ""
                For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                    'ニックネームの取得
                    If (_SettingMain.tSeparateFile(ix).FileName <> "") Then 'ファイル有無で更新
                        ' Entries with an empty FileName are skipped. For entries 0 ("a"), 1 ("")
                        ' and 2 ("b"), the combo shows 2 items and cmbSetHide holds 0 and 2.
                        localNickname = PlusNickName(_SettingMain.tSeparateFile(ix).Nickname)
                        cmbSelBackupSet.Items.Add(_SettingMain.tSeparateFile(ix).BackupToFolder & localNickname)
                        cmbSetHide.Items.Add(ix)
                    End If
                Next
                ' When no entry qualifies, the tree is cleared so nodes from an earlier visit do
                ' not remain.
                If (cmbSetHide.Items.Count = 0) Then
                    'リストア時にノードが残る現象を修正
                    TreeViewRestore.Nodes.Clear()
                End If

                ' The default target is a folder named after the current date (eight digits,
                ' year-month-day) under "AirBackリストア" on the desktop.
                txtRestoreFolderPath.Text = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "AirBackリストア\" & Now.ToString("yyyyMMdd"))

                If (cmbSelBackupSet.Items.Count > 0) Then
                    ' Selecting the first set changes SelectedIndex from −1, which raises the
                    ' combo box's SelectedIndexChanged event.
                    cmbSelBackupSet.SelectedIndex = 0    '一つめのバックアップセットを指定
                End If
            End If
            ' The restore panel is shown on every path that does not throw, including when there
            ' are no entries.
            ManagePanels.SelectedPanel = ManagedPanel4   'リストア設定及び削除画面の表示
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1506]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "共通設定"
    ''' <summary>
    ''' 共通設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSetCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCommon1.Click, _
                                                                                btnSetCommon2.Click, btnSetCommon3.Click

        ' Each of the three option buttons shows its panel, marks its own button Gold, fills its
        ' controls again, and resets that panel's _isOptionChanged flags. Panel 1 uses flag 0,
        ' panel 2 uses flags 1 and 2, and panel 3 uses flag 3.
        Try
            Select Case True
                Case sender Is btnSetCommon1
                    If (CheckBeforeScrSetting(_eScrMode, enmScrMode.OptionMode1, False) = False) Then
                        'エラー発生時は遷移を中断する
                        Exit Sub
                    End If
                    ManagePanels.SelectedPanel = ManagedPanel5

                    '表示ボタンの背景色を変更
                    btnSetCommon1.BackColor = Color.Gold
                    btnSetCommon2.BackColor = Color.WhiteSmoke
                    btnSetCommon3.BackColor = Color.WhiteSmoke
                    ' The controls are refilled from the internal data on every visit, and the
                    ' panel's change flag is reset after this.
                    SetCommon1Data()                    '内部データのコントロールへの反映
                    _eScrMode = enmScrMode.OptionMode1  'パネル動作中フラグをセット
                    _isOptionChanged(0) = False         'パネル変更有無を初期化（パネル別）
                Case sender Is btnSetCommon2
                    If (CheckBeforeScrSetting(_eScrMode, enmScrMode.OptionMode2, False) = False) Then
                        'エラー発生時は遷移を中断する
                        Exit Sub
                    End If
                    ManagePanels.SelectedPanel = ManagedPanel6

                    '表示ボタンの背景色を変更
                    btnSetCommon1.BackColor = Color.WhiteSmoke
                    btnSetCommon2.BackColor = Color.Gold
                    btnSetCommon3.BackColor = Color.WhiteSmoke
                    SetCommon2Data()                        '内部データのコントロールへの反映
                    _eScrMode = enmScrMode.OptionMode2      'パネル動作中フラグをセット
                    ' Panel 2 tracks two change flags, so both are reset on entry.
                    _isOptionChanged(1) = False             'パネル変更有無を初期化（パネル別）
                    _isOptionChanged(2) = False             'パネル変更有無を初期化（パネル別）
                Case sender Is btnSetCommon3
                    If (CheckBeforeScrSetting(_eScrMode, enmScrMode.OptionMode3, False) = False) Then
                        'エラー発生時は遷移を中断する
                        Exit Sub
                    End If
                    ManagePanels.SelectedPanel = ManagedPanel7

                    '表示ボタンの背景色を変更
                    btnSetCommon1.BackColor = Color.WhiteSmoke
                    btnSetCommon2.BackColor = Color.WhiteSmoke
                    btnSetCommon3.BackColor = Color.Gold
                    SetCommon3Data()                    '内部データのコントロールへの反映
                    _eScrMode = enmScrMode.OptionMode3  'パネル動作中フラグをセット
                    _isOptionChanged(3) = False         'パネル変更有無を初期化（パネル別）
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1507]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "ログ管理"
    ''' <summary>
    ''' ログ管理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLogKind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogKind1.Click, btnLogKind2.Click, btnLogKind3.Click
        ' No CheckBeforeScrSetting call is made here, so switching between log kinds leaves
        ' _eScrMode unchanged.
        Try
            ' The startup form's error state is reset on every log screen switch, before the panel
            ' changes.
            frmStartup.ResetErrorOccur()        'フォームを隠す前に、エラー状態を初期化

            '表示ボタンの背景色を初期化
            btnLogKind1.BackColor = Color.WhiteSmoke
            btnLogKind2.BackColor = Color.WhiteSmoke
            btnLogKind3.BackColor = Color.WhiteSmoke

            'ボタン表示を制御
            btnPanel7Prev.Enabled = True                        '前へボタンを有効
            btnPanel7Next.Enabled = False                       '次へボタンを無効
            Select Case True
                Case sender Is btnLogKind1
                    ManagePanels.SelectedPanel = ManagedPanel8   'ログの画面の表示
                    btnLogKind1.BackColor = Color.Gold
                    ' Backup and restore logs share one preparation routine, chosen by enmLogMode;
                    ' the operation log has its own.
                    PrepareLogBackupOrRestore(enmLogMode.BACKUP)
                Case sender Is btnLogKind2
                    ManagePanels.SelectedPanel = ManagedPanel9   'ログの画面の表示
                    btnLogKind2.BackColor = Color.Gold
                    PrepareLogBackupOrRestore(enmLogMode.RESTORE)
                Case sender Is btnLogKind3
                    '操作ログ
                    ManagePanels.SelectedPanel = ManagedPanel10  'ログの画面の表示
                    btnLogKind3.BackColor = Color.Gold
                    PrepareLogOperation()
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1508]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#End Region

#Region "リストアパネル"
    ''' <summary>
    ''' 解除キーの入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReleaseKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReleaseKey.Click
        ' Nothing happens unless list 1 is visible and has items; the dialog is not shown in that
        ' case.
        Try
            If (ListViewRestore1.Visible = False) OrElse (ListViewRestore1.Items.Count = 0) Then
                Exit Sub
            End If
            'ダイアログを表示
            If (dlgReleaseKey.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
                ' Any result other than OK leaves the file names in the list unchanged.
                Exit Sub
            End If

            'リストでのセキュリティファイル名を元の名前に変更
            ChangeSecuriteyToNormalFileName()
            'リストの表示を更新
            ListViewRestore1.Refresh()
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1509]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs on both Exit Sub paths, so the dialog is disposed on every call,
            ' even when it was never shown.
            dlgReleaseKey.Dispose()
        End Try
    End Sub
#End Region

#Region "ホーム"
    ''' <summary>
    ''' ポリモルフィズム用のパネルクリック通知イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PanelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PanelButton1.Click, PanelButton2.Click, PanelButton3.Click, _
        PanelButton4.Click, PanelButton5.Click, PanelButton6.Click
        ' Each home panel button forwards to the matching top-level navigation button, so the same
        ' leave check and screen switch apply as for a direct click.
        Try
            Select Case True
                Case sender Is PanelButton1
                    btnCommon_Click(btnBackup, e)
                Case sender Is PanelButton2
                    btnCommon_Click(btnRestore, e)
                Case sender Is PanelButton3
                    btnCommon_Click(btnOption, e)
                Case sender Is PanelButton4
                    btnCommon_Click(btnLog, e)
                Case sender Is PanelButton5
                    btnCommon_Click(btnChangeMode, e)
                Case sender Is PanelButton6
                    btnCommon_Click(btnSupport, e)
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1510]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
