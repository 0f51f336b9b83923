' Runs the hidden tray-resident start-up form. Load picks the edition from the registry, reads the
' ini into modAirBack fields, opens the access log and stops any running agent. It then sets up
' the support control and the settings, and starts the agent listener, the drive-polling
' background worker, the tray icon and the icon and info timers. Agent events arrive through
' _FromAgent and _ToAgent and become balloon tips, restore notices for the open restore or home
' form, or a drive letter notice that tmrKick_Tick later handles on the UI thread by rewriting
' destinations, saving settings, sending WRF and rebuilding the open main form. State shared with
' other forms lives in modAirBack (settings, log, form references, changed-drive list), while this
' form's fields hold the drive snapshots, the error-blink flag and the pending drive letter code.
' Closing asks for confirmation, sends FIN unless Windows is shutting down, cancels the poller and
' exits the application.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Runtime.InteropServices
Imports AccessLog.AccessLog
Imports AirBackSupport
Imports AirBackSupport.userControlSupport
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommunicateAgent
Imports CommunicateAgent.FromAgent
Imports CommunicateAgent.ToAgent
Imports CommonVB
Imports CommonVB.CommonFunc

''' <summary>
''' The form itself stays invisible; the NotifyIcon and its context menu are where the user reaches
''' it, and the main windows it opens are stored in modAirBack so other code can find and reuse
''' them.
''' </summary>
Public Class frmStartup

#Region "定数"
    ''' <summary>
    ''' BalloonTipClicked recognises the licence balloon by searching its text for the opening words
    ''' of this message, so changing those first words silently stops the balloon click from opening
    ''' the support form.
    ''' </summary>
    Const MSG_SUPPORT1 As String = "ライセンスをお持ちの方は、ここをクリックして" & vbCrLf & _
                                   "Air Back Personal のユーザ登録を開始できます。"
    ''' <summary>
    ''' Chosen at load instead of MSG_SUPPORT1 when the support control's kindVersion is anything
    ''' other than GA.
    ''' </summary>
    Const MSG_SUPPORT2 As String = "RC版の有効期限は2011年9月30日となります。"
    ''' <summary>
    ''' Name of the empty marker file a second instance creates in the per-user data folder; the
    ''' running instance's watcher reacts to its creation by opening the main window and then
    ''' deletes it.
    ''' </summary>
    Const FILE_CMD As String = "ActiveWindow.txt"

#End Region

#Region "API"

    ''' <summary>
    ''' Native helpers that each fill their ByRef arguments and return True when the value was
    ''' found; GetRegInfo uses the three registry readers only to build the start-up log line.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="GetInstallDateFromRegistry", CharSet:=CharSet.Ansi)> _
    Private Shared Function GetInstallDateFromRegistry(ByRef year As Integer, ByRef month As Integer, ByRef day As Integer) As Boolean
    End Function

    <DllImport("AirBackCommons.dll", EntryPoint:="GetExpirationDateFromRegistry", CharSet:=CharSet.Ansi)> _
    Private Shared Function GetExpirationDateFromRegistry(ByRef year As Integer, ByRef month As Integer, ByRef day As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Passing the first array element ByRef hands the native side the address of the start of the
    ''' byte array, and length tells it how many bytes it may write there.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="GetActivationKeyFromRegistry", CharSet:=CharSet.Ansi)> _
    Private Shared Function GetActivationKeyFromRegistry(ByRef buf As Byte, ByVal length As Long) As Boolean
    End Function

    ''' <summary>
    ''' CheckDuplicate calls this to bring up the window of an instance that is already running
    ''' before this one ends.
    ''' </summary>
    <DllImport("USER32.DLL", EntryPoint:="ShowWindow")> _
    Public Shared Function ShowWindow(ByVal handle As IntPtr, ByVal style As Integer) As Integer
    End Function

#End Region

#Region "変数宣言"

#Region "おすすめバックアップ 枠"

#Region "変数"

#End Region

#Region "コントロール"

#End Region

#Region "イベント動作と関数"
#End Region

#End Region

#Region "通信機能"

    ''' <summary>
    ''' _FromAgent listens on the agent-to-UI port and raises the Kick* events handled below;
    ''' _ToAgent sends commands to the UI-to-agent port and raises AnsStartRST with the agent's
    ''' reply.
    ''' </summary>
    Private WithEvents _FromAgent As FromAgent
    Private WithEvents _ToAgent As ToAgent

#End Region

#Region "メディア検出・実行関連"

    ''' <summary>
    ''' Their Finished handlers set _eTimerMode back to None and release the reference.
    ''' </summary>
    Private WithEvents _frmMediaExe As dlgMediaExe
    Private WithEvents _frmMediaFind As dlgMediaFind
    ''' <summary>
    ''' Assigned only at load when the settings could not be read; while it is open and not
    ''' disposed, the Open and Log menu items return at once, and the drive poller treats it as a
    ''' form that needs the changed-drive list.
    ''' </summary>
    Private _frmFirstTime As frmFirstTime
#End Region

#Region "アップデート"

    ''' <summary>
    ''' Created in Load before the settings are read; members that can run before or without it
    ''' check it for Nothing before use.
    ''' </summary>
    Private WithEvents _userControlSupport As userControlSupport

#End Region

#Region "一般"

    ''' <summary>
    ''' Drive snapshots owned by the background poller: one entry per drive that is not a CD drive
    ''' and whose name does not start with A or B, written as the root name, a comma and 1 if ready
    ''' or 0 if not, e.g. "D:\,1". _lstDrivesBak stays Nothing until a pass finds at least one
    ''' drive; later passes compare against it.
    ''' </summary>
    Private _lstDrivesNow() As String
    Private _lstDrivesBak() As String
    ''' <summary>
    ''' Set to ExecuteMedia by the KickExecuteMedia event and back to None by the media dialogs'
    ''' Finished handlers; tmrMain_Tick branches on it.
    ''' </summary>
    Private _eTimerMode As enmTimerMode = enmTimerMode.None
    ''' <summary>
    ''' Code stored from KickExecuteMedia and decoded by tmrKick_Tick one character at a time:
    ''' original letter, kind, action, owner letter.
    ''' </summary>
    Private _letterKindOwner As String = ""
    ''' <summary>
    ''' While True, tmrIcon_Tick alternates the error and spare icons; it is cleared by
    ''' ResetErrorOccur, by the Log menu item and when any balloon closes.
    ''' </summary>
    Private _isErrorOccur As Boolean = False
    ''' <summary>
    ''' Set in FormClosing when Windows is shutting down so that FormClosed skips sending FIN to the
    ''' agent.
    ''' </summary>
    Private _isShutDown As Boolean = False

    ''' <summary>
    ''' Non-Nothing only while the drive letter dialog is open, so a tick that arrives meanwhile
    ''' returns instead of opening a second dialog; tmrKick_Tick's Finally sets it back to Nothing
    ''' on every exit path.
    ''' </summary>
    Private _dlgChangeDriveLetter As dlgChangeDriveLetter

#End Region

#End Region

#Region "列挙体"

    Private Enum enmTimerMode
        None                'Noneの時はタイマーは動かない
        FindMedia           'メディア検索中
        ExecuteMedia        '認証の時は、切り替えｔん
    End Enum

    ''' <summary>
    ''' Derived by GetActStatus from the files in the STATUS folder, with RESTORE taking precedence
    ''' over BACKUP when both kinds of file exist.
    ''' </summary>
    Private Enum enmActStatus
        WAIT                'バックアップ、リストア中でも無い
        RESTORE             'リストア中
        BACKUP              'バックアップ中
    End Enum

    ''' <summary>
    ''' Returned by CheckActiveDrive by counting reachable backup destinations against the
    ''' configured total; tmrIcon_Tick and Load turn All into a gray icon.
    ''' </summary>
    Private Enum enmAllDriveStatus
        None            '装着されている有効ドライブ数とビンゴ。 つまり正常状態
        Part            '一部接続できないドライブ有り
        All             '有効ドライブが全く無い なので、アイコンを変える必要がある
    End Enum
#End Region

#Region "公開関数"

    ''' <summary>
    ''' Setting the icon here makes the end of the blinking visible at once instead of waiting for
    ''' the next icon tick to repaint it.
    ''' </summary>
    Friend Sub ResetErrorOccur()
        _isErrorOccur = False
        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
    End Sub

    ''' <summary>
    ''' Forwards to the support control and does nothing when it has not been created.
    ''' </summary>
    Friend Sub DispOnLineManual()
        If _userControlSupport IsNot Nothing Then
            _userControlSupport.DispOnLineManual()
        End If
    End Sub

    ''' <summary>
    ''' This and GetOneDayPassword forward to the support control without a Nothing check, so
    ''' callers must only use them after Load has created it.
    ''' </summary>
    Friend Sub MakeFingerPrint()
        _userControlSupport.MakeFingerPrint()
    End Sub

    Friend Function GetOneDayPassword() As String
        Return _userControlSupport.GetOneDayPassword()
    End Function

#End Region

#Region "イベント"

    ''' <summary>
    ''' Runs the installer helper from this executable's folder with the downloaded package path as
    ''' its single argument, after stopping the agent, then ends this process. A missing helper
    ''' shows a warning and returns before anything is stopped, leaving the application running;
    ''' other failures show error M1701.
    ''' </summary>
    Friend Sub _userControlSupport_KickUpdateProcess(ByVal fileMsi As String) Handles _userControlSupport.KickUpdateProcess
        Try

            Dim strDir As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim strExe As String = IO.Path.Combine(strDir, "ConsoleAfterDownLoad.exe")
            If Not IO.File.Exists(strExe) Then
                MessageBox.Show(Me, "再インストールするための環境がありません。[" & strExe & "]", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'エージェント停止
            Call KillAndKickAgent(True)

            Dim consoleProcess As Process
            Dim procstinfo As ProcessStartInfo = New ProcessStartInfo
            procstinfo.FileName = strExe
            procstinfo.RedirectStandardInput = False
            procstinfo.RedirectStandardOutput = False
            procstinfo.UseShellExecute = False
            procstinfo.CreateNoWindow = True
            ' The quotes keep a package path containing spaces together as one argument.
            procstinfo.Arguments = """" & fileMsi & """"

            'アプリケーションの起動
            consoleProcess = Process.Start(procstinfo)
            End

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1701]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Raised in the first instance when a later one writes the marker file in CheckDuplicate: it
    ''' behaves like the Open menu item, then deletes the file so the next launch can raise Created
    ''' again. Any error, including the file already being gone, is ignored.
    ''' </summary>
    Private Sub FileSystemWatcherKick_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcherKick.Created
        Try
            Me.ToolStripMenuItemOpen.PerformClick()
            IO.File.Delete(e.FullPath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Start-up sequence whose order matters: the edition and its resources come first because
    ''' later text depends on them; CheckDuplicate runs before the splash so a second instance
    ''' leaves early; ReadIni must precede creating the access log because the log folder comes from
    ''' the ini; the settings must be read before the agent is started and the tray status is
    ''' checked.
    ''' </summary>
    Private Sub frmStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim qtyLicence As enmQtyLicence
        Dim regLicence As enmRegistedLicence
        Dim regUserInfo As enmRegistedUserInfo
        Dim timeLimit As enmTimeLimit
        Try

            '初期化 非表示
            Me.Visible = False

            'ライト版起動か否か管理
            Dim ismodeActCrt As Boolean = False
            ' ismodeActCrt comes back True only when all three registry values are present, and it
            ' is later handed to the support control's Init.
            modAirBack._eModeAct = GetModeActFromReg(ismodeActCrt)
            ' Lite mode cannot run without its resource file beside the executable; without it the
            ' process ends here, before the log, the agent or the tray icon exist.
            If modAirBack._eModeAct = enmModeAct.LITE Then

                If Not System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "ResAirBackPersonalLite.resources")) Then
                    MessageBox.Show(Me, "リソースファイルが無いので、起動できません。", "AirBack 警告 [M0100]", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If

                'ライト用リソース格納
                modAirBack._rm = System.Resources.ResourceManager.CreateFileBasedResourceManager("ResAirBackPersonalLite", System.IO.Path.GetDirectoryName(Application.ExecutablePath), Nothing)

                'ライト用文字格納
                Me.ToolStripMenuItemOpen.Text = "Air Back Personal Lite を開く(&O)"
                Me.ToolStripMenuItemEnd.Text = "Air Back Personal Lite の終了(&X)"
            End If

            'コマンドラインからの起動モードチェック
            Call CheckArgments(modAirBack._debugMode)

            CommonFunc.DeleteVirtualStoreFiles()

            '2重起動チェック 外すとバグるので修正
            Call CheckDuplicate()


            frmSplashAirBack.Show()

            ' Pumps messages for about two seconds (20 passes of 100 ms) so the splash can paint
            ' while the UI thread is otherwise busy with start-up.
            Dim wait As Integer
            For wait = 1 To 20
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            Next


            'RX77-C110対応
            CommonFunc.RX77Init(4)

            'Iniファイル読み込み
            Call ReadIni(modAirBack._SetPath, modAirBack._LogPath, modAirBack._TmpPath, _
                            modAirBack._HostName, modAirBack._PortUiToAgent, modAirBack._PortAgentToUi, _
                            modAirBack._LogLv, modAirBack._TimeOut)

            '固定文字変換
            Call ChgFixString()

            ' From this point on, failures in this method are also written to the access log.
            modAirBack._AccessLog = New AccessLog.AccessLog(modAirBack._LogPath)

            ' Returns a masked summary of licence, activation and date values for the start-up log
            ' line below.
            Dim strInfoReg As String = GetRegInfo(modAirBack._eModeAct)
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.INFORMATION, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", "AirBack起動：" & strInfoReg, "", "")

            'アップデート、アンインストールの為のエージェント停止
            Call KillAndKickAgent(True)

            Dim strMe As String = ""
            Dim strMeAgent As String = ""
            ' strMe receives this program's version and is passed to the support control as
            ' VersionMain.
            CommonFunc.GetMeVersionWithAgent(strMe, strMeAgent, True)

            '画像コピー必要ライブラリー コピーするファイル一覧作成
            Dim sCopySupportFiles As InterfaceSupportFileCollector = New clsCopySupportFiles
            '保存先
            Dim strPathSaveInfo As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), _
                            "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            Dim strIniPath As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"


            'アップデート
            _userControlSupport = New userControlSupport
            Dim strProxyUser As String = ""
            Dim strProxyPass As String = ""
            Dim strProxyAddress As String = ""
            Dim isUseProxy As Boolean = False
            Dim needUpdateIni As Boolean = False
            ' Proxy values come from My.Settings and go into Init, which may hand back changed
            ' values and report the change through needUpdateIni.
            GetSettingProxy(My.Settings, strProxyUser, strProxyPass, strProxyAddress, isUseProxy)
            '起動時、起動フラグをセット
            _userControlSupport.actMode = enmMode.NA
            _userControlSupport.ModeAirBack = clsActivation.enmAirBack.Personal
            _userControlSupport.kindVersion = enmVersion.GA
            _userControlSupport.ModeDebug = modAirBack._debugMode
            _userControlSupport.VersionMain = strMe
            _userControlSupport.logDirectory = modAirBack._LogPath
            _userControlSupport.SetSupportFileCollector = sCopySupportFiles
            _userControlSupport.proxyUser = strProxyUser
            _userControlSupport.proxyPass = strProxyPass

            ' The first argument is True only in Lite mode. regLicence, timeLimit, qtyLicence and
            ' regUserInfo are declared without values before this call, and regLicence is read
            ' below to decide whether the licence balloon is shown.
            _userControlSupport.Init(IIf(modAirBack._eModeAct = enmModeAct.LITE, True, False), ismodeActCrt, IO.Path.Combine(strPathSaveInfo, strIniPath), True, True, True, True, _
                                         regLicence, timeLimit, qtyLicence, regUserInfo, _
                                         strProxyUser, strProxyPass, strProxyAddress, isUseProxy, needUpdateIni, False)
            ' When Init reports a change, the information file is rebuilt and the proxy values it
            ' handed back are written to My.Settings.
            If needUpdateIni Then _userControlSupport.MakeInformationFile()

            If needUpdateIni Then Call SaveSettingProxy(strProxyUser, strProxyPass, strProxyAddress, isUseProxy, My.Settings)


            ' The reader is bound to the settings and log folders from the ini; its Read result
            ' decides below between the normal start and the first-run path.
            modAirBack._RdWrSettingFiles = New ReadWriteSettingFiles.ReadWriteSettingFiles(modAirBack._SetPath, modAirBack._LogPath) '設定ファイル読み書きクラスをインスタンス化

            '設定ファイルをメインメモリに読み込む
            Dim isRead As Boolean = modAirBack._RdWrSettingFiles.Read(modAirBack._SetPath, True, modAirBack._SettingMain, modAirBack._SettingsSeparate)

            '拡張子を設定・タイムアウト追加した時の対応 1.5.6以降で追加
            If IsCheckAddNewExtName(modAirBack._SetPath) Then
                'まず追加
                modAirBack._RdWrSettingFiles.AddExtName(modAirBack._SettingMain)
                '書き込み
                modAirBack._RdWrSettingFiles.Write(modAirBack._SetPath, False, modAirBack._SettingMain, modAirBack._SettingsSeparate, -1)
                'INIファイルもアップデート
                UpdateIniForV1_5_6(modAirBack._SetPath)
                '再度読み込み
                isRead = modAirBack._RdWrSettingFiles.Read(modAirBack._SetPath, True, modAirBack._SettingMain, modAirBack._SettingsSeparate)
            End If

            '通信クラス初期化
            _FromAgent = New FromAgent
            ' The listener is started before KillAndKickAgent below may start the agent.
            _ToAgent = New ToAgent

            'メディア検出認証待ちサーバ開始
            _FromAgent.StartServer(modAirBack._HostName, modAirBack._PortAgentToUi)

            'メディア検出バックグラウンド処理開始
            Me.BackgroundWorkerForMedia.RunWorkerAsync()

            'アイコン表示開始
            NotifyIconAirBack.Visible = True

            If isRead Then

                'ライセンス
                If _userControlSupport.IsCanKickAgent(clsActivation.enmAirBack.Personal, False, True) Then
                    Call KillAndKickAgent()
                End If

            End If

            ' Unreadable settings are treated as a first run: the activation form mode is saved,
            ' the first-time form opens, and the tray menu is disabled so no other window can be
            ' opened from it meanwhile.
            If Not isRead Then

                'アクティベートモード変更
                My.Settings.ActMode = enmActFrm.ActivationForm
                My.Settings.Save()

                '初回起動フォーム表示
                _frmFirstTime = New frmFirstTime
                _frmFirstTime.Show()

                Me.ContextMenuStripAirBack.Enabled = False

            Else

                'ライセンスチェック
                '登録info取得
                Dim isShowLicenseInfo As Boolean = False
                ' Four slots, indexes 0 to 3, for the licence key blocks; GetLicensekey's result
                ' is not checked, so an empty first block is what signals that no key is stored.
                Dim aryLicense(3) As String
                GetLicensekey(aryLicense(0), aryLicense(1), aryLicense(2), aryLicense(3))
                If aryLicense Is Nothing OrElse aryLicense(0) = "" Then
                    ' The licence balloon appears only with no stored key, no registered licence
                    ' and NORMAL mode; when it does, the drive check below is skipped so the two
                    ' messages do not both appear at start.
                    If regLicence = enmRegistedLicence.None Then
                        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                        Me.NotifyIconAirBack.BalloonTipIcon = ToolTipIcon.Warning
                        If modAirBack._eModeAct = enmModeAct.NORMAL Then
                            Select Case _userControlSupport.kindVersion
                                Case enmVersion.GA
                                    Me.NotifyIconAirBack.BalloonTipText = MSG_SUPPORT1
                                Case Else
                                    Me.NotifyIconAirBack.BalloonTipText = MSG_SUPPORT2
                            End Select
                            Me.NotifyIconAirBack.BalloonTipTitle = "Air Back Personal ライセンス情報"
                            ' Requests a 30000 ms balloon display.
                            Me.NotifyIconAirBack.ShowBalloonTip(30000)
                            isShowLicenseInfo = True
                        End If
                    End If
                End If

                ' With All, the icon turns gray and an error balloon appears; both All and Part
                ' then show the same warning box, while None shows nothing.
                If Not isShowLicenseInfo Then

                    '使用可能ドライブがあるかチェック
                    Dim allActiveStatus As enmAllDriveStatus = CheckActiveDrive()
                    If allActiveStatus = enmAllDriveStatus.All Or _
                       allActiveStatus = enmAllDriveStatus.Part Then

                        If allActiveStatus = enmAllDriveStatus.All Then
                            Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Gray
                            Me.NotifyIconAirBack.BalloonTipIcon = ToolTipIcon.Error
                            Me.NotifyIconAirBack.BalloonTipText = "バックアップ先設定されている" & vbCrLf & "全ドライブへの接続ができません。"
                            Me.NotifyIconAirBack.BalloonTipTitle = "Air Back Personal エラー情報"
                            Me.NotifyIconAirBack.ShowBalloonTip(10000)
                        End If

                        MessageBox.Show(Me, "バックアップ先設定されているドライブで" & vbCrLf & "接続できないものが存在します。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End If

                End If

            End If


            '定周期でアイコン表示状況チェック開始
            Me.tmrIcon.Enabled = True

            '情報定周期アクセス
            Me.tmrInfo.Enabled = True


        Catch ex As Exception

            ' Any startup failure is logged, once the log exists, and ends the process with End,
            ' which skips FormClosed and so sends no FIN.
            If modAirBack._AccessLog IsNot Nothing Then
                modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                             "", ex.Message, "", "")
            End If
            MessageBox.Show(Me, "起動できません。" & vbCrLf & ex.Message, "AirBack 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Picks the edition from three values under the product's HKLM key: all three non-empty gives
    ''' NORMAL with isDelPKey True; otherwise a non-empty PKey gives LITE and an empty PKey gives
    ''' NORMAL. Example: PKey set but AKey empty gives LITE. Any exception returns NORMAL.
    ''' </summary>
    Private Function GetModeActFromReg(ByRef isDelPKey As Boolean) As enmModeAct

        Try

            Dim RegistryLocalMachine As Microsoft.Win32.RegistryKey
            RegistryLocalMachine = _
               Microsoft. _
               Win32.Registry.LocalMachine.OpenSubKey("Software\RI\RX77C-110", False)

            '値を取得する
            Dim PKey As String = ""
            Dim AKey As String = ""
            Dim License As String = ""
            isDelPKey = False

            If RegistryLocalMachine IsNot Nothing Then
                ' GetValue returns an Object; the "" default covers a value that is absent from an
                ' existing key.
                PKey = RegistryLocalMachine.GetValue("PKey", "")
                AKey = RegistryLocalMachine.GetValue("AKey", "")
                License = RegistryLocalMachine.GetValue("License", "")
            End If
            'レジストリキーを閉じる
            RegistryLocalMachine.Close()

            ' All three values must be non-empty; this takes precedence over the PKey-only test
            ' below.
            If Not PKey = "" And Not AKey = "" And Not License = "" Then
                isDelPKey = True
                Return enmModeAct.NORMAL
            End If

            Select Case PKey
                Case ""
                    Return enmModeAct.NORMAL
                Case Else
                    Return enmModeAct.LITE
            End Select


        Catch ex As Exception
            Return enmModeAct.NORMAL
        End Try


    End Function

    ''' <summary>
    ''' 拡張子を設定・タイムアウト追加した時の対応 1.5.6以降で追加
    ''' </summary>
    ''' <param name="SettingPath"></param>
    ''' <returns>True:まだ未修正 False:修正済み</returns>
    ''' <remarks></remarks>
    Private Function IsCheckAddNewExtName(ByVal SettingPath As String) As Boolean
        Try

            Dim strFileCommon As String = IO.Path.Combine(SettingPath, "common.cfg")
            ' Without common.cfg there is nothing to migrate, so the method reports that no change
            ' is needed.
            If Not IO.File.Exists(strFileCommon) Then Return False

            '名前を生成し返す
            Dim iniName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            iniName = IO.Path.Combine(SettingPath, iniName)
            Dim updatestatus As Integer  '更新状態
            ' The read defaults to 0, so an ini without the key counts as not yet migrated; only
            ' the exact value 1 means done.
            updatestatus = ReadIntegerFromIni(iniName, "Update", "1.5.6", 0)
            If updatestatus = 1 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' On error the method returns False, so the migration is skipped for this start and
            ' tried again on the next.
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, _
             "", ex.Message, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 拡張子を設定・タイムアウト追加した時の対応 1.5.6以降で追加
    ''' </summary>
    ''' <param name="SettingPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateIniForV1_5_6(ByVal SettingPath As String) As Boolean
        Try

            '名前を生成し返す
            Dim iniName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            iniName = IO.Path.Combine(SettingPath, iniName)
            ' Writing 1 here makes IsCheckAddNewExtName return False on every later start, so the
            ' migration runs only once per settings folder.
            WriteToIni(iniName, "Update", "1.5.6", "1")
            Return True

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, _
             "", ex.Message, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one line for the start-up log, each part followed by a space. Only the licence key's
    ''' first block is written and no activation key characters at all; dates appear only when every
    ''' part is non-zero, and the expiration date only outside Lite mode and only when no activation
    ''' key exists. Any exception returns an empty string, leaving only the log prefix.
    ''' </summary>
    Private Function GetRegInfo(ByVal eModeAct As enmModeAct) As String

        Try

            Dim strInfoReg As String = ""

            '値を取得する
            Dim LicensePkey1 As String = ""
            Dim LicensePkey2 As String = ""
            Dim LicensePkey3 As String = ""
            Dim LicensePkey4 As String = ""
            If GetLicensekey(LicensePkey1, LicensePkey2, LicensePkey3, LicensePkey4) Then

                If Not LicensePkey1 = "" And Not LicensePkey2 = "" _
                    And Not LicensePkey3 = "" And Not LicensePkey4 = "" Then
                    'ログにはキーの先頭ブロックのみ出力
                    strInfoReg = strInfoReg & "ライセンスキー：" & _
                                    LicensePkey1 & "-****-****-****" & " "
                End If
            End If

            ' The buffer's contents are never read; only whether the native call succeeds matters
            ' here.
            Const vlength As Long = 14
            Dim pValue(vlength - 1) As Byte
            Dim isActivationKey As Boolean = False
            If GetActivationKeyFromRegistry(pValue(0), pValue.Length) Then
                'ログにはキーを出力しない
                strInfoReg = strInfoReg & "アクティベーションキー：****" & " "
                isActivationKey = True
            End If

            Dim year As Integer
            Dim month As Integer
            Dim day As Integer
            If GetInstallDateFromRegistry(year, month, day) Then
                ' A zero in any part of the date means no date is stored, so nothing is appended.
                If Not year = 0 And Not month = 0 And Not day = 0 Then
                    strInfoReg = strInfoReg & "インストール日：" & _
                             year.ToString("0000") & "/" & month.ToString("00") & "/" & day.ToString("00") & " "
                End If
            End If

            If Not eModeAct = enmModeAct.LITE Then '2011.07.26
                If Not isActivationKey Then
                    ' Reuses the install date variables; the native call overwrites them with the
                    ' expiration date.
                    If GetExpirationDateFromRegistry(year, month, day) Then
                        If Not year = 0 And Not month = 0 And Not day = 0 Then
                            strInfoReg = strInfoReg & "失効日：" & _
                                     year.ToString("0000") & "/" & month.ToString("00") & "/" & day.ToString("00") & " "
                        End If
                    End If
                End If
            End If

            Return strInfoReg


        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Splits the License registry value on hyphens into its first four blocks, e.g. A-B-C-D fills
    ''' Lkey1 to Lkey4 with A to D; extra blocks are ignored. A missing key, an empty value, fewer
    ''' than four blocks or any exception return False, and in those cases the ByRef arguments keep
    ''' what the caller passed.
    ''' </summary>
    Public Function GetLicensekey(ByRef Lkey1 As String, ByRef Lkey2 As String, ByRef Lkey3 As String, ByRef Lkey4 As String) As Boolean

        Try

            Dim key As String = ""

            Dim LicenseKey As Microsoft.Win32.RegistryKey = Nothing
            LicenseKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\RI\RX77C-110", False)

            If LicenseKey Is Nothing Then
                Return False
            Else
                key = LicenseKey.GetValue("License", "")
                ' The key is closed as soon as the value is read, before the value is checked.
                LicenseKey.Close()
                If key Is Nothing OrElse key = "" Then
                    Return False
                Else
                    Dim splitVal As String() = key.Split("-")
                    If splitVal.Length < 4 Then
                        Return False
                    Else
                        Lkey1 = splitVal(0)
                        Lkey2 = splitVal(1)
                        Lkey3 = splitVal(2)
                        Lkey4 = splitVal(3)
                        Return True
                    End If
                End If
            End If

        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' On Windows shutdown the close proceeds without a prompt and only sets _isShutDown; otherwise
    ''' the user must confirm, and Cancel keeps the form and the whole process running.
    ''' </summary>
    Private Sub frmStartup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            If e.CloseReason = System.Windows.Forms.CloseReason.WindowsShutDown Then
                _isShutDown = True
                Return
            End If

            Dim message As String = ""
            Select Case modAirBack._eModeAct
                Case enmModeAct.LITE
                    message = "Air Back Personal Lite"
                Case enmModeAct.NORMAL
                    message = "Air Back Personal"
            End Select

            If MessageBox.Show(Me, message & " を終了しますか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Return
            End If

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Sub

    'スタートアップフォーム終了時にType5を送信
    Private Sub frmStartup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            'アイコン表示終了
            Me.NotifyIconAirBack.Visible = False
            ' A proxy set on a support page since its last Init is handed back and saved, as at start.
            If _userControlSupport IsNot Nothing Then
                Dim strProxyUser As String = "", strProxyPass As String = "", strProxyAddress As String = ""
                Dim isUseProxy As Boolean = False, needUpdateIni As Boolean = False
                _userControlSupport.Init(IIf(modAirBack._eModeAct = enmModeAct.LITE, True, False), False, "", False, False, False, False, _
                                         Nothing, Nothing, Nothing, Nothing, strProxyUser, strProxyPass, strProxyAddress, isUseProxy, needUpdateIni, False)
                If needUpdateIni Then Call SaveSettingProxy(strProxyUser, strProxyPass, strProxyAddress, isUseProxy, My.Settings)
            End If
            '画面終了
            If Not _isShutDown Then Call SendFIN()
            'バックグラウンド処理終了
            Me.BackgroundWorkerForMedia.CancelAsync()
            'リソースを開放する
            Me.BackgroundWorkerForMedia.Dispose()

            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.INFORMATION, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", "AirBack終了", "", "")

            Application.Exit()

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, "frmStartup_FormClosed", 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' The timer is stopped for the duration of the tick and restarted in Finally, so ticks cannot
    ''' overlap and an exception still leaves the timer running.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMain.Tick

        Try
            '『メディアが検出されました。今すぐバックアップを開始しますか？』
            tmrMain.Enabled = False
            Select Case _eTimerMode
                Case enmTimerMode.FindMedia
                Case enmTimerMode.ExecuteMedia
            End Select

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        Finally
            tmrMain.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Runs on a worker thread and polls every 250 ms until cancelled. The first pass that finds
    ''' drives only records the baseline in _lstDrivesBak; later passes rebuild _lstDrivesNow and
    ''' ask CheckDeffLst what became ready or stopped being ready. When something changed and the
    ''' first-time or home form is open, a copy goes to modAirBack._lstChgDrives; the baseline is
    ''' then replaced so each change is reported once.
    ''' </summary>
    Private Sub BackgroundWorkerForMedia_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerForMedia.DoWork

        Try

            Dim Work As New AddDelegateLst(AddressOf DspLstLogMsg)

            Dim worker As System.ComponentModel.BackgroundWorker = _
                DirectCast(sender, System.ComponentModel.BackgroundWorker)
            While 1 = 1

                If worker.CancellationPending Then
                    ' ワーカースレッドがキャンセルされていたら、 
                    ' Cancel プロパティを設定して終了する 
                    e.Cancel = True
                    Exit While
                End If

                Dim qtyDrv As Integer = 0
                If _lstDrivesBak Is Nothing Then
                    Dim driveInfo As System.IO.DriveInfo
                    For Each driveInfo In IO.DriveInfo.GetDrives()
                        'ドライブ名が「A」「B」で始まるものは対象外
                        If driveInfo.Name.StartsWith("A") Or _
                            driveInfo.Name.StartsWith("B") Then
                            Continue For
                        End If
                        If Not driveInfo.DriveType = IO.DriveType.CDRom Then
                            ' The array grows by one per kept drive; if no drive is kept it stays
                            ' Nothing and the next pass builds the baseline again.
                            ReDim Preserve _lstDrivesBak(qtyDrv)
                            _lstDrivesBak(qtyDrv) = driveInfo.Name & ","
                            If driveInfo.IsReady Then
                                _lstDrivesBak(qtyDrv) &= "1"
                            Else
                                _lstDrivesBak(qtyDrv) &= "0"
                            End If
                            qtyDrv += 1
                        End If
                    Next
                Else
                    ' Erase sets the array to Nothing, so the loop below builds a fresh list
                    ' rather than mixing with the previous pass.
                    Erase _lstDrivesNow
                    qtyDrv = 0
                    Dim driveInfo As System.IO.DriveInfo
                    For Each driveInfo In System.IO.DriveInfo.GetDrives()
                        'ドライブ名が「A」「B」で始まるものは対象外
                        If driveInfo.Name.StartsWith("A") Or _
                            driveInfo.Name.StartsWith("B") Then
                            Continue For
                        End If
                        If Not driveInfo.DriveType = IO.DriveType.CDRom Then
                            ReDim Preserve _lstDrivesNow(qtyDrv)
                            _lstDrivesNow(qtyDrv) = driveInfo.Name & ","
                            If driveInfo.IsReady Then
                                _lstDrivesNow(qtyDrv) &= "1"
                            Else
                                _lstDrivesNow(qtyDrv) &= "0"
                            End If
                            qtyDrv += 1
                        End If
                    Next

                    Dim lstInsert() As String = Nothing
                    Dim lstRemove() As String = Nothing

                    CheckDeffLst(_lstDrivesBak, _lstDrivesNow, lstInsert, lstRemove)
                    ' Either list being non-Nothing means at least one drive changed its ready
                    ' state or appeared or vanished while ready.
                    If Not lstInsert Is Nothing Or Not lstRemove Is Nothing Then

                        Dim isFirstTimeRunning As Integer
                        If _frmFirstTime Is Nothing OrElse _frmFirstTime.IsDisposed Then
                            isFirstTimeRunning = 0
                        Else
                            isFirstTimeRunning = 1
                        End If
                        Dim isHomeRunning As Integer
                        If modAirBack._frmHome Is Nothing OrElse modAirBack._frmHome.IsDisposed Then
                            isHomeRunning = 0
                        Else
                            isHomeRunning = 1
                        End If
                        ' The two Integer flags are combined with a bitwise Or, so the condition
                        ' is True when either form is open.
                        If (isFirstTimeRunning Or isHomeRunning) Then
                            '変化が起こった状態をセーブ ドライブレター表示情報をアップデート
                            modAirBack._lstChgDrives = Nothing
                            ' A separate array is published so that later passes, which Erase and
                            ' rebuild _lstDrivesNow, do not alter the list the forms read.
                            modAirBack._lstChgDrives = _lstDrivesNow.Clone
                        End If

                        ' Replacing the baseline here, only when something changed, is what makes
                        ' the same change appear in one pass only.
                        _lstDrivesBak = _lstDrivesNow.Clone

                    End If

                End If
                Thread.Sleep(250)
            End While

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                            Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                            "", ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' One handler for every tray menu item; Select Case True runs the branch whose item is the
    ''' sender. The icon's double-click handler also calls it, passing the Open item.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOpen.Click, ToolStripMenuItemEnd.Click, ToolStripMenuItemLog.Click, ToolStripMenuItemInfo.Click, ToolStripMenuItemBackupNow.Click
        Try

            Select Case True
                Case sender Is Me.ToolStripMenuItemOpen

                    ' While the first-time form is open, Open does nothing.
                    If _frmFirstTime IsNot Nothing AndAlso Not _frmFirstTime.IsDisposed Then Return

                    ' My.Settings.ActMode decides between the easy menu and the home form; a
                    ' Nothing or disposed form is replaced by a new instance before Show, so a
                    ' disposed form is never shown.
                    Select Case My.Settings.ActMode
                        Case enmActFrm.EasyForm
                            If modAirBack._frmEasyMenu Is Nothing OrElse modAirBack._frmEasyMenu.IsDisposed Then
                                modAirBack._frmEasyMenu = Nothing
                                modAirBack._frmEasyMenu = New frmEasyMenu
                            End If
                            modAirBack._frmEasyMenu.Show()

                        Case Else
                            If modAirBack._frmHome Is Nothing OrElse modAirBack._frmHome.IsDisposed Then
                                modAirBack._frmHome = Nothing
                                modAirBack._frmHome = New frmHome
                            End If
                            modAirBack._frmHome.Show()
                    End Select

                Case sender Is Me.ToolStripMenuItemBackupNow
                    ' After confirmation only the BAO message goes to the agent; SendBAO's result
                    ' is not checked here.
                    If MessageBox.Show(Me, "今すぐバックアップを実行しますか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        SendBAO()
                    End If

                Case sender Is Me.ToolStripMenuItemLog

                    If _frmFirstTime IsNot Nothing AndAlso Not _frmFirstTime.IsDisposed Then Return

                    If MessageBox.Show(Me, "ログ画面へ切り替えます。", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                        Return
                    End If

                    ' Each easy form is closed and disposed in its own Try, so one that is Nothing
                    ' or already disposed only throws into its empty Catch and the following forms
                    ' are still handled.
                    Dim hasForm As Boolean = False
                    Try
                        modAirBack._frmEasyBackup.Close()
                        modAirBack._frmEasyBackup.Dispose()
                        hasForm = True
                    Catch ex As Exception
                    End Try
                    Try
                        modAirBack._frmEasyRestore.Close()
                        modAirBack._frmEasyRestore.Dispose()
                        hasForm = True
                    Catch ex As Exception
                    End Try

                    Try
                        modAirBack._frmEasySupport.Close()
                        modAirBack._frmEasySupport.Dispose()
                        hasForm = True
                    Catch ex As Exception
                    End Try

                    Try
                        modAirBack._frmEasyMenu.Close()
                        modAirBack._frmEasyMenu.Dispose()
                        hasForm = True
                    Catch ex As Exception
                    End Try

                    ' The home form is created if needed, shown and switched to its log view.
                    Try
                        If modAirBack._frmHome Is Nothing OrElse modAirBack._frmHome.IsDisposed Then
                            modAirBack._frmHome = Nothing
                            modAirBack._frmHome = New frmHome
                        End If
                        modAirBack._frmHome.Show()
                        modAirBack._frmHome.ClickBtnLog()
                    Catch ex As Exception
                    End Try

                    ' Opening the log clears the error state and restores the normal icon.
                    _isErrorOccur = False
                    Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Normal

                Case sender Is Me.ToolStripMenuItemInfo
                    If _userControlSupport IsNot Nothing Then Call _userControlSupport.DisplayInformation()

                ' Settings are saved before Close; if the user then cancels in FormClosing, the
                ' save has already happened.
                Case sender Is Me.ToolStripMenuItemEnd
                    My.Settings.Save()
                    Me.Close()
            End Select

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                        Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                        "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1702]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'バックアップ開始送信
    Private Function SendBAO() As Boolean
        Try

            ' Assigning to the function name sets its return value; an exception is logged and
            ' False is returned.
            SendBAO = _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.BAO, _
                                                 modAirBack._HostName, modAirBack._PortUiToAgent, "", False)

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, "SendBAO", 0, 0, 0, _
             "", ex.Message, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The Static flag survives between ticks and alternates the error and spare icons while
    ''' _isErrorOccur is True, giving a blink at the timer's interval. Otherwise the tooltip and
    ''' icon follow GetActStatus, and the gray icon overrides them when no configured destination is
    ''' reachable. GetActStatus throws on error; the Catch logs it and Finally restarts the timer.
    ''' </summary>
    Private Sub tmrIcon_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIcon.Tick

        Static isBlinkIcon As Boolean

        Try
            Me.tmrIcon.Enabled = False
            If _isErrorOccur Then
                Select Case isBlinkIcon
                    Case False
                        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Error
                    Case True
                        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Spare
                End Select
                isBlinkIcon = Not isBlinkIcon
            Else

                '状況に応じてアイコン変更 バックアップ、リストア、その他
                Select Case GetActStatus()
                    Case enmActStatus.RESTORE
                        Me.NotifyIconAirBack.Text = "Air Back Personal" & vbCrLf & "リストア中"
                        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                    Case enmActStatus.BACKUP
                        Me.NotifyIconAirBack.Text = "Air Back Personal" & vbCrLf & "バックアップ中"
                        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Reverse
                    Case Else
                        Me.NotifyIconAirBack.Text = "Air Back Personal" & vbCrLf & "待機中"
                        Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                End Select

                '使用可能ドライブがあるかチェック
                Dim allActiveStatus As enmAllDriveStatus = CheckActiveDrive()
                If allActiveStatus = enmAllDriveStatus.All Then
                    Me.NotifyIconAirBack.Icon = My.Resources.AirBack_Gray
                End If

            End If

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        Finally
            Me.tmrIcon.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the information file and shows the information display when MakeInformationFile
    ''' returns a non-empty string. The timer is disabled on entry and not re-enabled here, so after
    ''' Load enables it this body runs once.
    ''' </summary>
    Private Sub tmrInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInfo.Tick
        Try
            Me.tmrInfo.Enabled = False
            If _userControlSupport IsNot Nothing Then
                Dim newInfo As String = _userControlSupport.MakeInformationFile()
                If Not newInfo = "" Then
                    _userControlSupport.DisplayInformation()
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Closing any balloon clears the error flag, which ends the blinking on the next icon tick.
    ''' </summary>
    Private Sub NotifyIconAirBack_BalloonTipClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIconAirBack.BalloonTipClosed
        _isErrorOccur = False
    End Sub

    Private Sub NotifyIconAirBack_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIconAirBack.MouseDoubleClick
        Call ToolStripMenuItem_Click(Me.ToolStripMenuItemOpen, e)
    End Sub

    ''' <summary>
    ''' Only the licence balloon shown at load leads somewhere: it is recognised by the opening
    ''' words of MSG_SUPPORT1, and the click opens the main form for the current mode, creating it
    ''' if needed, and asks it to open the support form.
    ''' </summary>
    Private Sub NotifyIconAirBack_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIconAirBack.BalloonTipClicked

        Try

            If Me.NotifyIconAirBack.BalloonTipText.IndexOf("ライセンスをお持ちの方は") >= 0 Then
                Select Case My.Settings.ActMode
                    Case enmActFrm.EasyForm
                        If modAirBack._frmEasyMenu Is Nothing OrElse modAirBack._frmEasyMenu.IsDisposed Then
                            modAirBack._frmEasyMenu = Nothing
                            modAirBack._frmEasyMenu = New frmEasyMenu
                        End If
                        modAirBack._frmEasyMenu.Show()
                        modAirBack._frmEasyMenu.KickSupportForm()

                    Case Else
                        If modAirBack._frmHome Is Nothing OrElse modAirBack._frmHome.IsDisposed Then
                            modAirBack._frmHome = Nothing
                            modAirBack._frmHome = New frmHome
                        End If
                        modAirBack._frmHome.Show()
                        modAirBack._frmHome.KickSupportForm()
                End Select
            End If

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                        Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                        "", ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Handles a drive letter notice from the agent. It decodes _letterKindOwner and returns early
    ''' when the notice does not touch a configured backup destination. Otherwise it asks the user
    ''' through dlgChangeDriveLetter; on confirmation it rewrites destinations from the owner letter
    ''' to the original letter, saves the settings, notifies the agent and rebuilds the open main
    ''' form. The timer is switched off on entry, so each notice runs this once.
    ''' </summary>
    Private Sub tmrKick_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrKick.Tick
        Dim dInfoMe As IO.DriveInfo = Nothing
        Dim dInfoOther As IO.DriveInfo = Nothing
        Try

            Me.tmrKick.Enabled = False
            ' At least four characters are needed; example "E20F" gives orgletter E, kind 2,
            ' action 0 and Owner F, with both letters upper-cased.
            If Not _letterKindOwner.Trim = "" AndAlso _letterKindOwner.Length >= 4 Then
                Dim orgletter As String = _letterKindOwner.Substring(0, 1).ToUpper
                Dim kind As String = _letterKindOwner.Substring(1, 1)
                Dim action As String = _letterKindOwner.Substring(2, 1)
                Dim Owner As String = _letterKindOwner.Substring(3, 1).ToUpper

                ' Only kinds 2 and 3 are handled; any other kind ends the tick.
                If Not kind = "2" And Not kind = "3" Then '本体とサプリエージェント スキップ 可能であれば本体エージェントも
                    Return
                End If
                ' When both letters are the same and the action is 0, nothing needs to change.
                If orgletter = Owner And action = "0" Then 'オープンされたため何もせず
                    Return
                End If

                'Otherをチェック
                dInfoOther = Nothing
                dInfoMe = Nothing
                If Not Owner.Trim = "" Then dInfoOther = New IO.DriveInfo(Owner & ":\")
                If Not orgletter.Trim = "" Then dInfoMe = New IO.DriveInfo(orgletter & ":\")

                ' Two different letters whose drives are both ready means both drives are still
                ' present, so no remapping is done.
                If Not Owner.Trim = orgletter.Trim AndAlso Not dInfoOther Is Nothing AndAlso dInfoOther.IsReady AndAlso Not dInfoMe Is Nothing AndAlso dInfoMe.IsReady Then
                    Exit Sub 'DP自体変わらずのため何もせず
                End If

                ' An original drive that exists but is not ready ends the tick.
                If Not dInfoMe Is Nothing Then
                    If dInfoMe.IsReady = False Then Exit Sub
                End If

                ' For actions 0 and 1 at least one destination must lie on the owner letter, and
                ' for action 2 on the original letter; example: with one destination under F:\ and
                ' Owner F, action 1 carries on to the dialog.
                If action = "0" Or action = "1" Then
                    Dim isGo As Boolean = False
                    For i As Integer = 0 To modAirBack._SettingMain.tSeparateFile.Count - 1
                        Dim tCk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile = modAirBack._SettingMain.tSeparateFile(i)
                        If tCk.BackupToFolder.IndexOf(Owner & ":\") >= 0 Then
                            isGo = True
                            Exit For
                        End If
                    Next
                    If isGo = False Then Exit Sub
                End If


                If action = "2" Then
                    Dim isGo As Boolean = False
                    For i As Integer = 0 To modAirBack._SettingMain.tSeparateFile.Count - 1
                        Dim tCk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile = modAirBack._SettingMain.tSeparateFile(i)
                        If tCk.BackupToFolder.IndexOf(orgletter & ":\") >= 0 Then
                            isGo = True
                            Exit For
                        End If
                    Next
                    If isGo = False Then Exit Sub
                End If

                ' A dialog already open means this tick arrived while another is waiting for the
                ' user.
                If Not _dlgChangeDriveLetter Is Nothing Then
                    Return
                End If

                _dlgChangeDriveLetter = New dlgChangeDriveLetter
                _dlgChangeDriveLetter.SetInfo(_letterKindOwner)
                ' Cancel leaves the settings untouched; Finally still clears the dialog reference.
                If _dlgChangeDriveLetter.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Return
                End If

                '「ドライブ置き換え」設定取り消し 「左詰め」「右詰め」設定取り消し
                If Owner.Trim = "" And Not orgletter.Trim = "" Then
                    Owner = orgletter
                End If
                If Not ChangeNewDriveSetting(orgletter, Owner) Then
                    Return
                End If

                ' All settings are written before SendWRF(0), which starts the agent if it is not
                ' running and sends WRF with index 0000.
                _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, -1)
                SendWRF(0)

                ' A new reader instance replaces the old one after the rewrite.
                _RdWrSettingFiles = _
                    New ReadWriteSettingFiles.ReadWriteSettingFiles(_SetPath, _LogPath) '設定ファイル読み書きクラスをインスタンス化

                _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.INFORMATION, _
                             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                             "", "ドライブレター変更 " & Owner & ":\→" & orgletter & ":\", "", "")

                Dim isReRunForm As Boolean = False

                ' Only the forms of the current mode are replaced: each is disposed and a new one
                ' created, and the new one is shown only if an old one was visible. Example in
                ' EasyForm mode: if only the restore form was visible, isReRunForm becomes True
                ' and the new easy menu is shown. In HomeForm mode nothing is created when no home
                ' form existed.
                Select Case My.Settings.ActMode

                    Case enmActFrm.HomeForm
                        If Not modAirBack._frmHome Is Nothing Then
                            isReRunForm = modAirBack._frmHome.Visible
                            modAirBack._frmHome.Dispose()
                            modAirBack._frmHome = Nothing
                            modAirBack._frmHome = New frmHome
                            If isReRunForm Then modAirBack._frmHome.Show()
                        End If
                        Exit Sub

                    Case enmActFrm.EasyForm
                        If Not modAirBack._frmEasySupport Is Nothing Then
                            If isReRunForm = False Then isReRunForm = modAirBack._frmEasySupport.Visible
                            modAirBack._frmEasySupport.Dispose()
                            modAirBack._frmEasySupport = Nothing
                        End If
                        If Not modAirBack._frmEasyRestore Is Nothing Then
                            If isReRunForm = False Then isReRunForm = modAirBack._frmEasyRestore.Visible
                            modAirBack._frmEasyRestore.Dispose()
                            modAirBack._frmEasyRestore = Nothing
                        End If
                        If Not modAirBack._frmEasyBackup Is Nothing Then
                            If isReRunForm = False Then isReRunForm = modAirBack._frmEasyBackup.Visible
                            modAirBack._frmEasyBackup.Dispose()
                            modAirBack._frmEasyBackup = Nothing
                        End If
                        If Not modAirBack._frmEasyMenu Is Nothing Then
                            If isReRunForm = False Then isReRunForm = modAirBack._frmEasyMenu.Visible
                            modAirBack._frmEasyMenu.Dispose()
                            modAirBack._frmEasyMenu = Nothing
                        End If
                        modAirBack._frmEasyMenu = New frmEasyMenu
                        If isReRunForm Then modAirBack._frmEasyMenu.Show()
                        Exit Sub

                End Select

            End If

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                        Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                        "", ex.Message, "", "")
        Finally
            ' Runs on every exit path, including the early returns, so the next notice can open
            ' the dialog again.
            _dlgChangeDriveLetter = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="s0">置き換わる方 通常は消えるレター</param>
    ''' <param name="s3">置き換える方 通常は出現レター</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChangeNewDriveSetting(ByVal s0 As String, ByVal s3 As String) As Boolean
        Try

            Dim strErr As String = ""
            Dim RejectFolder As New List(Of String)

            For i As Integer = 0 To _SettingsSeparate.Length - 1

                '「ドライブレター置き換えが必要か確認
                If _SettingMain.tSeparateFile(i).BackupToFolder.ToUpper.IndexOf(s3 & ":\") >= 0 Then

                    'ドライブレター置き換えた後の情報取得
                    Dim tSepFileTo As typSeparateFile = _SettingMain.tSeparateFile(i).CloneCopy
                    tSepFileTo.BackupToFolder = tSepFileTo.BackupToFolder.Replace(s3 & ":\", s0 & ":\")

                    'ドライブが無い場合の確認 読め鵜か確認
                    If Not CommonVB.CommonFunc.DriveInfoWithTimeout(IO.Path.GetPathRoot(tSepFileTo.BackupToFolder), _TimeOut) Then
                        Continue For
                    End If

                    'ドライブがある場合
                    'バックアップ先配下にバックアップ情報が存在すれば、「移動されたデータが見つかりました。」メッセージ

                    Dim RdWrSettingFilesTo As New ReadWriteSettingFiles.ReadWriteSettingFiles(tSepFileTo.BackupToFolder & "\RI\" & Environment.UserName, _LogPath) '設定ファイル読み書きクラスをインスタンス化
                    Dim _SettingMainTo As New ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
                    Dim _SettingsSeparateTo() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings = Nothing

                    If IO.Directory.Exists(tSepFileTo.BackupToFolder & "\RI\" & Environment.UserName) Then
                        '設定ファイルをメインメモリに読み込む
                        _RdWrSettingFiles.Read(tSepFileTo.BackupToFolder & "\RI\" & Environment.UserName, True, _SettingMainTo, _SettingsSeparateTo)

                        Dim isExecuteErase As Boolean = False
                        For backAfter As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                            ' Only the first entry of the target's settings is compared, against
                            ' every current entry with the same file name.
                            If _SettingMainTo.tSeparateFile(0).FileName = _SettingMain.tSeparateFile(backAfter).FileName Then
                                If Not _SettingMainTo.tSeparateFile(0).IsCompress = _SettingMain.tSeparateFile(backAfter).IsCompress Then
                                    isExecuteErase = True
                                    GoTo LBL_CHECKED
                                End If
                                If Not _SettingMainTo.tSeparateFile(0).IsEncryption = _SettingMain.tSeparateFile(backAfter).IsEncryption Then
                                    isExecuteErase = True
                                    GoTo LBL_CHECKED
                                End If
                                ' When both sides are encrypted, the current passphrase is
                                ' decrypted and challenged against the stored one; a failed
                                ' challenge counts as a difference.
                                If _SettingMainTo.tSeparateFile(0).IsEncryption And _SettingMain.tSeparateFile(backAfter).IsEncryption Then
                                    Dim cPass As String = CommonVB.CommonFunc.DoDecryptPassphrase(_SettingMain.tSeparateFile(backAfter).PassPhrase)
                                    If Not CommonVB.CommonFunc.ChallengePassphrase(_SettingMainTo.tSeparateFile(0).PassPhrase, cPass) Then
                                        isExecuteErase = True
                                        GoTo LBL_CHECKED
                                    End If
                                End If
                            End If
                        Next

                        ' Entries 0 to 5 are compared position by position; entries from 6 on are
                        ' paired by their first backup object before their security modes are
                        ' compared.
                        For kind As Integer = 0 To 5
                            If _SettingsSeparate(i).tSetting(kind).SecurityMode _
                                <> _SettingsSeparateTo(0).tSetting(kind).SecurityMode Then
                                isExecuteErase = True
                                GoTo LBL_CHECKED
                            End If
                        Next

                        For p As Integer = 6 To _SettingsSeparate(i).tSetting.Count - 1
                            For pt As Integer = 6 To _SettingsSeparateTo(0).tSetting.Count - 1
                                If _SettingsSeparate(i).tSetting(p).BackupObject(0) = _
                                        _SettingsSeparateTo(0).tSetting(pt).BackupObject(0) Then
                                    If Not _SettingsSeparate(i).tSetting(p).SecurityMode = _
                                            _SettingsSeparateTo(0).tSetting(pt).SecurityMode Then
                                        isExecuteErase = True
                                        GoTo LBL_CHECKED
                                    End If
                                End If
                            Next
                        Next

' Every difference jumps here. The delete runs only when a difference was found, and a failed
' delete returns before the second pass has rewritten anything.
LBL_CHECKED:
                        '設定が異なる場合は旧バックアップを削除
                        If isExecuteErase AndAlso Not DeleteOldBackup(tSepFileTo.BackupToFolder & "\RI\" & Environment.UserName, Nothing, True, True) Then
                            Return False
                        End If
                    End If
                End If
            Next

            ' Repeats the selection and reachability check of the first pass, so exactly the
            ' destinations checked there are rewritten.
            For i As Integer = 0 To _SettingsSeparate.Length - 1

                '「ドライブレター置き換えが必要か確認
                If _SettingMain.tSeparateFile(i).BackupToFolder.ToUpper.IndexOf(s3 & ":\") >= 0 Then

                    'ドライブレター置き換えた後の情報取得
                    Dim tSepFileTo As typSeparateFile = _SettingMain.tSeparateFile(i).CloneCopy
                    tSepFileTo.BackupToFolder = tSepFileTo.BackupToFolder.Replace(s3 & ":\", s0 & ":\")

                    If Not CommonVB.CommonFunc.DriveInfoWithTimeout(IO.Path.GetPathRoot(tSepFileTo.BackupToFolder), _TimeOut) Then
                        Continue For
                    End If

                    '置き換え設定書き込み
                    '移行先ドライブレター決定
                    _SettingMain.tSeparateFile(i) = tSepFileTo.CloneCopy

                    'Reject割愛
                    For reject As Integer = 0 To _SettingMain.RejectFolderName.Count - 1
                        RejectFolder.Add(_SettingMain.RejectFolderName(reject).Clone.ToString)
                    Next
                    _SettingMain.RejectFolderName.Clear()
                    For reject As Integer = 0 To RejectFolder.Count - 1
                        _SettingMain.AddRejectFolder(RejectFolder(reject).ToLower.Replace(s3.ToLower & ":\", s0.ToLower & ":\"))
                    Next

                    ' A failed write logs strErr and returns False; destinations already rewritten
                    ' earlier in this loop stay changed in memory.
                    If Not _RdWrSettingFiles.WriteMediaSettings(i, _SettingMain, _SettingsSeparate, "RI", Environment.UserName, False, strErr) Then
                        _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                            Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                            "", strErr, "", "")
                        Return False
                    Else


                        ' After a successful write, CopyAirBackRestore is called with the RI
                        ' folder under the new destination.
                        CopyAirBackRestore(IO.Path.Combine(_SettingMain.tSeparateFile(i).BackupToFolder, "RI"))

                    End If


                End If
            Next

            Return True

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, _
             "", ex.Message, "", "")
            Return False
        End Try

    End Function

    'フォーム終了時にType5を送信
    Public Function SendFIN() As Boolean

        Try
            ' Sends FIN to the agent; an exception is logged and False returned, so closing
            ' continues either way.
            SendFIN = _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.FIN, _
                                                 modAirBack._HostName, modAirBack._PortUiToAgent, "", False)
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, _
             "", ex.Message, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' First makes sure the agent is running (KillAndKickAgent starts it when none is, passing
    ''' isBackupNow). A backup-now start or a first-time call then returns True without a message;
    ''' otherwise WRF is sent with the index as four digits, e.g. 3 becomes "0003". Exceptions are
    ''' logged and return False.
    ''' </summary>
    Public Function SendWRF(ByVal index As Integer, Optional ByVal isFirstTime As Boolean = False, _
                            Optional ByVal isBackupNow As Boolean = False) As Boolean
        Try
            If KillAndKickAgent(, isBackupNow) Then

                If isBackupNow Then 'バックアップ・ナウだったらWRF無視
                    Return True
                End If

                If isFirstTime Then Return True

                Return _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.WRF, _
                                                     modAirBack._HostName, modAirBack._PortUiToAgent, index.ToString("0000"), False)
            End If
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
             "", ex.Message, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ErrorContent is split on "|": field 0 is free space treated as KB, field 1 an OS error code,
    ''' field 2 extra text. A negative space means no media; otherwise the unit steps by 1000, e.g.
    ''' 999 shows as 999 KB, 1500 as 1.5 MB and 2500000 as 2.5 GB. Positive codes add the OS
    ''' message, non-blank text is appended, and the result is shown as a 5000 ms error balloon.
    ''' </summary>
    Private Sub _FromAgent_KickErrorOccur(ByVal ErrorContent As String) Handles _FromAgent.KickErrorOccur

        Try
            _isErrorOccur = True

            Dim Info() As String = ErrorContent.Split("|")
            Dim strMsg As String = " "
            For i As Integer = 0 To Info.Length - 1
                Select Case i
                    Case 0
                        '変換が必要
                        If IsNumeric(Info(i)) Then
                            Dim totalSpace As Double = CDbl(Info(i))
                            If totalSpace < 0 Then
                                strMsg = "バックアップメディアが装着されていません。"
                            ElseIf totalSpace < 1000 Then
                                strMsg = "空容量:" & Info(i) & " KB"
                            ElseIf totalSpace < 1000000 Then
                                strMsg = "空容量:" & (totalSpace / 1000).ToString("0.0") & " MB"
                            Else
                                strMsg = "空容量:" & (totalSpace / 1000000).ToString("0.0") & " GB"
                            End If
                        End If
                        _isErrorOccur = False
                    Case 1
                        If IsNumeric(Info(i)) Then
                            If CInt(Info(i)) > 0 Then
                                ' Only positive numeric codes are translated into a message; zero,
                                ' negative or non-numeric codes add nothing.
                                strMsg &= vbCrLf & modAirBack._AccessLog.GetCodeToMsgFromOS(CInt(Info(i)).ToString)
                            End If
                        End If
                    Case 2
                        If Not Info(i).Trim = "" Then
                            strMsg &= vbCrLf & Info(i).Trim
                        End If
                End Select
            Next

            Me.NotifyIconAirBack.BalloonTipIcon = ToolTipIcon.Error
            Me.NotifyIconAirBack.BalloonTipText = strMsg
            Me.NotifyIconAirBack.BalloonTipTitle = "Air Back Personal エラー情報"
            Me.NotifyIconAirBack.ShowBalloonTip(5000)

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                        Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                        "", ex.Message, "", "")
        End Try

    End Sub

    '本体より、リストア準備完了
    Private Sub _FromAgent_KickReadyRestre() Handles _FromAgent.KickReadyRestre

        Try
            Select Case True
                Case Not modAirBack._frmEasyRestore Is Nothing AndAlso Not modAirBack._frmEasyRestore.IsDisposed
                    modAirBack._frmEasyRestore.SetRstReady(True)
                Case Not modAirBack._frmHome Is Nothing AndAlso Not modAirBack._frmHome.IsDisposed
                    modAirBack._frmHome.SetRstReady(True)
            End Select

            Exit Sub
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                        Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                        "", ex.Message, "", "")
        End Try

    End Sub

    'ドライブレター検出 ドライブレター変更通知
    Private Sub _FromAgent_KickFindMedia(ByVal LetterKindOwner As String) Handles _FromAgent.KickFindMedia

        Try
            'キックが時間かかるので、別スレッドに処理をマネージする
            Dim Work As New AddDelegateKickTmr(AddressOf OnTmrKick)
            lstLogMsg.Invoke(Work)

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Sub

    Private Sub OnTmrKick()
        Me.tmrKick.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the code that tmrKick_Tick decodes and marks the timer mode as ExecuteMedia.
    ''' </summary>
    Private Sub _FromAgent_KickExecuteMedia(ByVal LetterKindOwner As String) Handles _FromAgent.KickExecuteMedia

        Try

            'あらかじめ、Updateを受けている場合を考慮
            'LetterKindOwnerは書いても書かなくてもいいフォーマット Updateはフォーマットを使わない
            _letterKindOwner = LetterKindOwner
            _eTimerMode = enmTimerMode.ExecuteMedia

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Only the lowest bit of the numeric reply is passed on, e.g. "3" gives 1 and "2" gives 0; a
    ''' non-numeric reply makes CInt throw and is logged. The restore form takes precedence over the
    ''' home form as for the ready notice.
    ''' </summary>
    Private Sub _ToAgent_AnsStartRST(ByVal StrRet As String) Handles _ToAgent.AnsStartRST

        Dim iRet As Integer
        Try


            iRet = CInt(StrRet) And 1

            Select Case True
                Case Not modAirBack._frmEasyRestore Is Nothing AndAlso Not modAirBack._frmEasyRestore.IsDisposed
                    modAirBack._frmEasyRestore.SetRstResult(iRet)
                Case Not modAirBack._frmHome Is Nothing AndAlso Not modAirBack._frmHome.IsDisposed
                    modAirBack._frmHome.SetRstResult(iRet)
            End Select

            Exit Sub
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                        Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                        "", ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the timer mode and drops the dialog reference so a later search starts from None.
    ''' </summary>
    Private Sub _frmMediaFind_Finished() Handles _frmMediaFind.Finished

        Try
            _eTimerMode = enmTimerMode.None
            _frmMediaFind = Nothing
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' RetMode goes to the agent unchanged as a GO message; it must have at least four characters,
    ''' otherwise Substring throws after GO was already sent and the exception is only logged.
    ''' </summary>
    Private Sub _frmMediaExe_Finished(ByVal RetMode As String) Handles _frmMediaExe.Finished
        '状況によって実行モードが返される。3桁
        '１：バックアップ中断 ０：中断無し
        '１：ライブバックアップ ０：非同期ライブ？？？
        '１：リストア中断
        '１：リストア予約 ０：予約リストア前回以降変化が無い その他 管理番号もQ01_YYYYMMDDHHMMZA1.000と帰す

        '返し方は ドライブレター＋返送値 例 M1234 M0 M1
        Try
            _eTimerMode = enmTimerMode.None '『メディアが検出されました。今すぐバックアップを開始しますか？』の認証待機ＯＦＦ
            _frmMediaExe = Nothing
            'Type1を送信
            '「認証ポップアップ画面」→「メイン画面」 認証結果
            _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.GO, _
                                        modAirBack._HostName, modAirBack._PortUiToAgent, RetMode, False)

            Select Case RetMode.Substring(3, 1)
                Case "0"    'win7
                Case "1"    'Lv1   win7以外
                Case "2"    'Lv2 .Net2.○ installされてない場合
                Case "3"    'Lv3 EventLog～
            End Select

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Sub

#End Region

#Region "関数"

    ''' <summary>
    ''' Ensures the per-user data folder exists and points the watcher at it, then looks for other
    ''' processes with this process name. If one is found, this instance either writes the empty
    ''' marker file, when the other has no main window handle, or calls ShowWindow on its window; it
    ''' then waits 250 ms and ends with End. Errors show message M1703 and start-up goes on.
    ''' </summary>
    Private Sub CheckDuplicate()

        Try

            Dim dataFolder As String = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), _
                                            "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            If Not IO.Directory.Exists(CommonFunc.AddFolderSlash(dataFolder)) Then
                IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(dataFolder))
            End If

            ' The watcher needs the platform's separators (MONO_IOMAP maps file calls only). Mono's
            ' running watcher takes the filter only when the path (re)starts it: the filter goes first.
            Me.FileSystemWatcherKick.Filter = FILE_CMD
            Me.FileSystemWatcherKick.Path = dataFolder.Replace("\"c, IO.Path.DirectorySeparatorChar)

            Dim ps As Process = System.Diagnostics.Process.GetCurrentProcess()
            Dim myName As String = System.Diagnostics.Process.GetCurrentProcess.ProcessName
            Dim myAllProcess As Process() = Process.GetProcessesByName(myName)

            For Each p As Process In myAllProcess
                If Not ps.Id = p.Id Then '自分じゃない場合

                    If p.MainWindowHandle = IntPtr.Zero Then
                        '起動中のプロセスへ通知するファイルを作成
                        Dim fStream As New System.IO.FileStream(System.IO.Path.Combine(dataFolder, FILE_CMD), System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite)
                        Dim sWriter As New System.IO.StreamWriter(fStream)
                        sWriter.Close()
                        sWriter.Dispose()
                        fStream.Close()
                        fStream.Dispose()
                    Else
                        ShowWindow(p.MainWindowHandle, 9)
                    End If

                    System.Threading.Thread.Sleep(250)
                    End
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1703]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the first argument after the executable path is examined, case-insensitively: "/debug"
    ''' or "/DEBUG" turns debug mode on, anything else or no argument turns it off.
    ''' </summary>
    Private Sub CheckArgments(ByRef debugMode As Boolean)

        Dim strArg() As String

        Try

            '起動時パラメータ取得
            strArg = System.Environment.GetCommandLineArgs()

            Select Case strArg.Length
                Case 1
                    debugMode = False
                    Return
                Case Else
                    If strArg(1).ToLower = "/debug" Then
                        debugMode = True
                    Else
                        debugMode = False
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1704]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' A destination counts as active when its root answers within _TimeOut and a RI folder for the
    ''' current user exists under it. The total is tested first, so three destinations with three
    ''' active give None, two give Part and none give All; an empty destination list also gives None
    ''' because zero equals the total.
    ''' </summary>
    Private Function CheckActiveDrive() As enmAllDriveStatus

        Dim cntActive As Integer
        Try

            cntActive = 0
            If _SettingMain.tSeparateFile Is Nothing Then
                Return enmAllDriveStatus.None
            End If
            For i As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                If CommonVB.CommonFunc.DriveInfoWithTimeout(IO.Path.GetPathRoot(_SettingMain.tSeparateFile(i).BackupToFolder), _TimeOut) Then
                    If IO.Directory.Exists(CommonFunc.AddFolderSlash(IO.Path.Combine(_SettingMain.tSeparateFile(i).BackupToFolder, _
                                                                    "RI\" & Environment.UserName))) Then
                        cntActive += 1
                    End If
                End If
            Next
            Select Case cntActive
                Case _SettingMain.tSeparateFile.Count
                    Return enmAllDriveStatus.None
                Case 0
                    Return enmAllDriveStatus.All
                Case Else
                    Return enmAllDriveStatus.Part
            End Select

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try

    End Function

    ''' <summary>
    ''' Replaces the display names of the documents, music and pictures backup kinds for Windows 7
    ''' and Vista; on Windows 7 the music name becomes empty, and other OS versions keep the names
    ''' already set.
    ''' </summary>
    Private Sub ChgFixString()
        Try
            Select Case CommonFunc.GetOsVersion()
                Case enmOsKind.Windows7
                    CommonFunc.BackupKind(enmBackupKind.MyDocuments) = "マイ ドキュメント"
                    CommonFunc.BackupKind(enmBackupKind.MyMusic) = ""
                    CommonFunc.BackupKind(enmBackupKind.MyPictures) = "マイ ピクチャ"
                Case enmOsKind.WindowsVista
                    CommonFunc.BackupKind(enmBackupKind.MyDocuments) = "マイ ドキュメント"
                    CommonFunc.BackupKind(enmBackupKind.MyMusic) = "マイ ミュージック"
                    CommonFunc.BackupKind(enmBackupKind.MyPictures) = "マイ ピクチャ"
                Case enmOsKind.WindowsXpOrOther
                Case Else
                    'Windows Server 2003	    5.2
                    '据え置きメッセージ
            End Select
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
        End Try
    End Sub

    '例外は投げっぱなし
    '戻りコード不要 必ず終了しているものとして後工程へ
    Public Function KillAndKickAgent(Optional ByVal isOnlyKill As Boolean = False, _
                                     Optional ByVal isBackupNow As Boolean = False) As Boolean

        Try

            Dim pAgents() As Process = System.Diagnostics.Process.GetProcessesByName("AirBackAgent")

            Dim isExist As Boolean = False

            For Each p As Process In pAgents
                isExist = True
                If isOnlyKill Then
                    Try
                        p.Kill()
                    Catch ex As Exception
                    End Try
                End If

                Return True

            Next

            If isOnlyKill Then Return True

            '既存のプロセスクローズのエラーか否か考慮
            If Not isExist Then
                KickAgent(isBackupNow)
            End If

            Return True

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

    ''' <summary>
    ''' Starts AirBackAgent.exe from this executable's folder with no window and the edition
    ''' argument, adding " 1" for a backup-now start, then blocks the calling thread for one second.
    ''' Failures are logged and rethrown with this method's name appended.
    ''' </summary>
    Public Sub KickAgent(Optional ByVal isBackupNow As Boolean = False)

        Try

            Dim procstinfo As ProcessStartInfo = New ProcessStartInfo '構造体のインスタンスを生成 Processクラスは継承不可
            procstinfo.FileName = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "AirBackAgent.exe") '実行ファイル名（フルパス）
            procstinfo.RedirectStandardInput = False '標準入力受付
            procstinfo.RedirectStandardOutput = False '標準出力をStandardOutputプロパティに書き出す
            procstinfo.UseShellExecute = False 'シェル機能を使用するか
            procstinfo.CreateNoWindow = True  'コンソールウインドウを開くか
            procstinfo.Arguments = "edition=rx77c_110"
            If isBackupNow Then procstinfo.Arguments &= " 1"

            'アプリケーションの起動
            Dim consoleProcess As Process = Process.Start(procstinfo)
            Thread.Sleep(1000)


        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try


    End Sub

    ''' <summary>
    ''' Prepares the per-user folder and recreates its STATUS subfolder empty, so GetActStatus sees
    ''' no status left from an earlier run. The working ini there is copied from the one beside the
    ''' executable on first run, and clsUpdateIni.Update runs against both files on every start.
    ''' Missing values get defaults (log level 2, timeout 5000, host localhost, ports 60001 and
    ''' 60002), and empty folder paths get defaults that are written back to the ini.
    ''' </summary>
    Private Sub ReadIni(ByRef SetPath As String, ByRef LogPath As String, ByRef TmpPath As String, _
                        ByRef HostName As String, ByRef PortUiToAgent As Integer, ByRef PortAgentToUi As Integer, _
                        ByRef LogLv As Integer, ByRef timeOut As Integer)

        Try

            'データ格納フォルダをチェック
            Dim strFolderBase As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), _
                                            "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            If Not System.IO.Directory.Exists(CommonFunc.AddFolderSlash(strFolderBase)) Then
                System.IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(strFolderBase))
            End If

            'ステータスフォルダゼロデイチェック
            If IO.Directory.Exists(IO.Path.Combine(strFolderBase, "STATUS")) Then
                IO.Directory.Delete(IO.Path.Combine(strFolderBase, "STATUS"), True)
            End If
            IO.Directory.CreateDirectory(IO.Path.Combine(strFolderBase, "STATUS"))

            Dim iniName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            iniName = IO.Path.Combine(strFolderBase, iniName)

            '上書きコピーして更新
            Dim iniNameOrg As String = IO.Path.ChangeExtension(Application.ExecutablePath, "ini")
            If Not System.IO.File.Exists(iniName) Then
                ' Copied only when absent, so settings already written to the working ini are not
                ' overwritten on later starts.
                System.IO.File.Copy(iniNameOrg, iniName, True)
            End If

            Dim upIni As New clsUpdateIni(iniNameOrg, iniName)
            If Not upIni Is Nothing Then
                upIni.Update()
                upIni = Nothing
            End If

            SetPath = ReadStringFromIni(iniName, "Folder", "Set", "")
            LogPath = ReadStringFromIni(iniName, "Folder", "Log", "")
            TmpPath = ReadStringFromIni(iniName, "Folder", "Temp", "")
            ' The -1 default marks a missing level, which is replaced by 2 and saved so the ini
            ' then holds the value.
            LogLv = ReadIntegerFromIni(iniName, "Logging", "Level", -1)

            timeOut = ReadIntegerFromIni(iniName, "Network", "Timeout", 5000)

            If LogLv < 0 Then
                LogLv = 2
                WriteToIni(iniName, "Logging", "Level", LogLv.ToString)
            End If

            HostName = ReadStringFromIni(iniName, "TCP/IP", "HostName", "localhost")
            PortUiToAgent = ReadIntegerFromIni(iniName, "TCP/IP", "PortUiToAgent", 60001)
            PortAgentToUi = ReadIntegerFromIni(iniName, "TCP/IP", "PortAgentToUi", 60002)

            If SetPath = "" Then '設定ファイル用フォルダが設定されていないとき
                SetPath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), _
                                                                "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
                WriteToIni(iniName, "Folder", "Set", SetPath)
            End If
            If Not System.IO.Directory.Exists(CommonFunc.AddFolderSlash(SetPath)) Then
                ' A folder that cannot be created only produces a warning box; start-up continues
                ' with that path as read.
                Try
                    System.IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(SetPath))
                Catch ex As Exception
                    MessageBox.Show(Me, "設定用フォルダを作成することができません。[" & SetPath & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            If LogPath = "" Then   'ログ用フォルダが設定されていないとき
                LogPath = System.IO.Path.Combine(System.IO.Path.GetTempPath, "RI\log")
                WriteToIni(iniName, "Folder", "Log", LogPath)
            End If
            If Not System.IO.Directory.Exists(CommonFunc.AddFolderSlash(LogPath)) Then
                Try
                    System.IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(LogPath))
                Catch ex As Exception
                    MessageBox.Show(Me, "ログ用フォルダを作成することができません。[" & LogPath & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            If TmpPath = "" Then   'テンポラリ用フォルダが設定されていないとき
                TmpPath = System.IO.Path.Combine(System.IO.Path.GetTempPath, "RI\AirBack\temp")
                WriteToIni(iniName, "Folder", "Temp", TmpPath)
            End If
            If Not System.IO.Directory.Exists(CommonFunc.AddFolderSlash(TmpPath)) Then
                Try
                    System.IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(TmpPath))
                Catch ex As Exception
                    MessageBox.Show(Me, "テンポラリ用フォルダを作成することができません。[" & TmpPath & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

        Catch ex As Exception
            If modAirBack._AccessLog IsNot Nothing Then
                modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                             "", ex.Message, "", "")
            End If
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Both arrays are sorted in place, and because arrays are reference types the caller's
    ''' _lstDrivesBak and _lstDrivesNow end up sorted too. Equal length with equal entries returns
    ''' with lstInsert and lstRemove untouched. Otherwise lstInsert gets new entries that are ready
    ''' and were absent or not ready before, and lstRemove gets old entries that were ready and are
    ''' now absent or not ready.
    ''' </summary>
    Private Sub CheckDeffLst(ByVal lstDrivesBak() As String, ByVal lstDrivesNow() As String, _
                             ByRef lstInsert() As String, ByRef lstRemove() As String)

        Try

            Array.Sort(lstDrivesBak)
            Array.Sort(lstDrivesNow)

            Dim cnt As Integer = 0
            Dim i, j, k, m As Integer
            Dim aryNow() As String
            Dim aryBak() As String

            If lstDrivesBak.Length = lstDrivesNow.Length Then
                For m = 0 To lstDrivesBak.Length - 1
                    If Not lstDrivesBak(m) = lstDrivesNow(m) Then
                        GoTo prc2
                    End If
                Next
                Return

            End If

prc2:
            lstInsert = Nothing
            lstRemove = Nothing
            cnt = 0

            '増えたもの探し
            For i = 0 To lstDrivesNow.Length - 1
                aryNow = Split(lstDrivesNow(i), ",", , CompareMethod.Binary)
                For j = 0 To lstDrivesBak.Length - 1
                    aryBak = Split(lstDrivesBak(j), ",", , CompareMethod.Binary)
                    ' Example: old "E:\,0" and new "E:\,1" match by root, the ready-from-not-ready
                    ' test is True, the inner loop exits and "E:\,1" is added to lstInsert;
                    ' identical entries jump straight to the next one.
                    If aryNow(0) = aryBak(0) Then
                        If (aryNow(1) = "1" And aryBak(1) = "0") = False Then
                            GoTo LBL_NEXT_NOW
                        Else
                            Exit For
                        End If
                    End If
                Next
                If aryNow(1) = "1" Then
                    ReDim Preserve lstInsert(cnt)
                    lstInsert(cnt) = CStr(lstDrivesNow(i).Clone)
                    cnt += 1
                End If
LBL_NEXT_NOW:
            Next

            '減ったもの探し
            For j = 0 To lstDrivesBak.Length - 1
                aryNow = Split(lstDrivesBak(j), ",", , CompareMethod.Binary)
                For k = 0 To lstDrivesNow.Length - 1
                    aryBak = Split(lstDrivesNow(k), ",", , CompareMethod.Binary)
                    ' Same pairing with the roles reversed: an old entry "F:\,1" whose new entry
                    ' is "F:\,0", or which no longer exists, ends up in lstRemove.
                    If aryNow(0) = aryBak(0) Then
                        If (aryNow(1) = "1" And aryBak(1) = "0") = False Then
                            GoTo LBL_NEXT_BAK
                        Else
                            Exit For
                        End If
                    End If
                Next
                If aryNow(1) = "1" Then
                    ReDim Preserve lstRemove(cnt)
                    lstRemove(cnt) = CStr(lstDrivesBak(j).Clone)
                    cnt += 1
                End If
LBL_NEXT_BAK:
            Next

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    '例外は投げっぱなし
    'ステータス一覧より、UIの表示状況を返す
    Private Function GetActStatus() As enmActStatus

        Try

            Dim dataFolder As String = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), _
                                            "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))

            Dim di As New IO.DirectoryInfo(IO.Path.Combine(dataFolder, "STATUS"))

            'ファイルが１つもなかったとき
            If di.GetFiles().Length = 0 Then
                Return enmActStatus.WAIT
            End If

            'ファイル一覧の取得
            For Each f As IO.FileInfo In di.GetFiles()
                Select Case IO.Path.GetExtension(f.Name.ToLower)
                    Case EXT_RESTORE
                        Return enmActStatus.RESTORE
                End Select

            Next

            For Each f As IO.FileInfo In di.GetFiles()
                Select Case IO.Path.GetExtension(f.Name.ToLower)
                    Case EXT_STATUS
                        Return enmActStatus.BACKUP
                End Select

            Next

            Return enmActStatus.WAIT

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
                         Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0,
                         "", ex.Message, "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

    '本体と共通処理
    '初回起動処理へ
    Friend Function SetFirstWizardInfoToRegistry() As Boolean
        Try
            If _userControlSupport IsNot Nothing Then
                Return _userControlSupport.SetFirstWizardInfoToRegistry()
            Else
                Return False
            End If
        Catch ex As Exception
            '重要な箇所のエラーのため、上位へ
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as above: False without the support control, and errors rethrown wrapped.
    ''' </summary>
    Friend Function SetHKLMValueToRegistry(ByVal para As String) As Boolean
        Try
            If _userControlSupport IsNot Nothing Then
                Return _userControlSupport.SetHKLMValueToRegistry(para)
            Else
                Return False
            End If
        Catch ex As Exception
            '重要な箇所のエラーのため、上位へ
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Keeps at most 100 lines by removing the oldest before adding; each line is prefixed with the
    ''' local time.
    ''' </summary>
    Private Sub AddLstLogMsg(ByVal StrMsg As String)
        Try

            If Me.lstLogMsg.Items.Count >= 100 Then Me.lstLogMsg.Items.RemoveAt(0)
            Me.lstLogMsg.Items.Add(Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & StrMsg)

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.OPERATION, Now(), enmMessageLevel.ERR, _
             Me.Name, MethodBase.GetCurrentMethod.Name, 0, 0, 0, _
             "", ex.Message, "", "")
        End Try
    End Sub

#Region "Delegate"
    ''' <summary>
    ''' AddDelegateKickTmr gives Invoke the parameterless signature OnTmrKick needs; AddDelegateLst
    ''' matches DspLstLogMsg.
    ''' </summary>
    Delegate Sub AddDelegateKickTmr()
    Delegate Sub AddDelegateLst(ByVal str As String)

    Private Sub DspLstLogMsg(ByVal StrLog As String)
        AddLstLogMsg(StrLog)
    End Sub
#End Region

#End Region

End Class
