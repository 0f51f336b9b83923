' Hosts the support user control in a form and connects its events to the rest of the program.
' Load lays out the form for lite or normal mode, centres it on first use and passes version, log
' path, proxy values and a file collector to the control. After that, Init runs. The control then
' drives the form through its events: return to menu, licence key registration, agent restart and
' update. On a user close, the form reopens the menu picked through SetModeSupport.
Imports CommonVB.CommonFunc
Imports AccessLog
Public Class frmEasySupport

    ''' <summary>
    ''' 画面遷移元による処理の設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enmModeSupport
        EASY    ' かんたんサポート後、かんたんメニュー起動
        NORMAL  ' サポート後、ホーム起動
    End Enum

    ''' <summary>
    ''' 遷移元の情報
    ''' </summary>
    ''' <remarks></remarks>
    Private _eModeSupport As enmModeSupport

    ''' <summary>
    ''' 遷移元で画面遷移の設定
    ''' </summary>
    ''' <value>遷移元</value>
    ''' <remarks>遷移元による処理を設定する</remarks>
    Public WriteOnly Property SetModeSupport() As enmModeSupport
        Set(ByVal Value As enmModeSupport)
            ' Only FormClosing reads this value. If it is never set, it stays at EASY, the enum's
            ' first member (zero), so closing reopens the easy menu.
            _eModeSupport = Value
        End Set
    End Property

    ''' <summary>
    ''' フォームをロードする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmEasySupport_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The wait cursor stays on through Init. The Finally block resets it whether Load
            ' succeeds or throws.
            Cursor = Cursors.WaitCursor

            ' サポートも表記を変更
            If _eModeAct = enmModeAct.LITE Then
                Me.Text = ChgFormCaption(Me.Text)
            End If

            ' The layout follows the shared activation mode. In lite mode pnlVector is shown.
            ' Otherwise it is hidden and the form loses the panel's height, so the support control
            ' fills the space left.
            If _eModeAct = enmModeAct.LITE Then
                pnlVector.Enabled = True
                pnlVector.Visible = True
            Else
                pnlVector.Enabled = False
                pnlVector.Visible = False
                ' For example, a 500 high form with an 80 high panel ends up 420 high.
                Me.Height = Me.Height - pnlVector.Height
                UserControlSupport.Dock = DockStyle.Fill
            End If

            ' ログ出力
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, _
                                      AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                      Name, "frmEasySupport_Load", 0, 0, 0, _
                                      "", "かんたんサポート画面表示", "", "")

            ' フォームの状態を保存
            AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging

            ' 画面の位置を設定
            If My.Settings.LocationFrmEasySupport = _FirstPoint Then
                ' A stored location equal to _FirstPoint marks the first display, so the form is
                ' centred on the primary screen. For example, a 1920x1080 screen and a 600x400
                ' form give (660, 340). CInt rounds halves to even, so an odd width such as 601
                ' gives 659.5, which becomes 660.
                My.Settings.LocationFrmEasySupport = New Point(CInt(Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2), CInt(Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2))
            End If

            ' 自身のバージョンを取得
            Dim strAirBackVersion As String = ""
            Dim retPkgVer As String = ""
            ' Only strAirBackVersion is used later, as the control's VersionMain. retPkgVer is not
            ' read again in this method.
            Call GetMeVersionWithAgent(strAirBackVersion, retPkgVer, True)

            '=====================================================
            ' かんたんサポート起動
            '=====================================================
            Dim fileCopy As AirBackSupport.InterfaceSupportFileCollector = New clsCopySupportFiles()

            ' This builds the ini path given to Init. For an executable named App.exe it is the
            ' ApplicationData folder plus RI\App\App.ini. The control's logDirectory is set on its
            ' own from _LogPath.
            Dim logDir As String = System.IO.Path.Combine( _
                                    System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                    "RI\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            Dim logName As String = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"

            Dim tmpProxyUser As String = ""
            Dim tmpProxyPass As String = ""
            Dim tmpProxyServer As String = ""
            Dim tmpProxyEnabled As Boolean = False
            ' tmpProxyChg starts False. It is tested after Init, so proxy settings are saved only
            ' when Init reports a change through it.
            Dim tmpProxyChg As Boolean = False
            Call GetSettingProxy(My.Settings, tmpProxyUser, tmpProxyPass, tmpProxyServer, tmpProxyEnabled)

            ' Every property is assigned before Init is called, so the control has mode, version,
            ' paths, collector and proxy credentials when it starts.
            Me.UserControlSupport.ModeDebug = _debugMode
            Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.ALONE
            Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.NORMAL
            Me.UserControlSupport.VersionMain = strAirBackVersion
            Me.UserControlSupport.logDirectory = _LogPath
            Me.UserControlSupport.SetSupportFileCollector = fileCopy
            Me.UserControlSupport.proxyUser = tmpProxyUser
            Me.UserControlSupport.proxyPass = tmpProxyPass

            ' The four licence state locals are passed to Init with their default values. This
            ' method does not read them afterwards.
            Dim infoActivation As AirBackSupport.userControlSupport.enmRegistedLicence
            Dim qtyLicence As AirBackSupport.userControlSupport.enmQtyLicence
            Dim infoUserInfo As AirBackSupport.userControlSupport.enmRegistedUserInfo
            Dim dateLimit As AirBackSupport.userControlSupport.enmTimeLimit
            ' The first argument is True only in lite mode. The proxy values read from My.Settings
            ' go in as the final group.
            Me.UserControlSupport.Init( _
                            IIf(_eModeAct = enmModeAct.LITE, True, False), _
                            False, _
                            System.IO.Path.Combine(logDir, logName), False, True, _
                            False, False, _
                            infoActivation, dateLimit, qtyLicence, _
                            infoUserInfo, _
                            tmpProxyUser, tmpProxyPass, tmpProxyServer, tmpProxyEnabled, tmpProxyChg, False)

            If tmpProxyChg Then
                ' This writes the proxy values back to My.Settings, as they stand after Init.
                Call SaveSettingProxy(tmpProxyUser, tmpProxyPass, tmpProxyServer, tmpProxyEnabled, My.Settings)
            End If

        Catch ex As Exception

            ' Load errors are logged as ERR before the wrapped rethrow, so the cursor is reset
            ' only by Finally.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, _
                                    AccessLog.AccessLog.enmMessageLevel.ERR, _
                                    Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, _
                                    "", "")
            ' Logged as ERR, then rethrown with the method name appended to the message.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)

        Finally

            Cursor = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' フォームを閉じる時に呼び出される
    ''' </summary>
    ''' <remarks>閉じる動作を行うメニューに戻る</remarks>
    Private Sub frmEasySupport_FormClosing(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                            Handles MyBase.FormClosing
        Try
            ' This detaches the handler attached in Load. Without it, later setting changes would
            ' still be filtered through this closed form.
            RemoveHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging

            '==========================================================
            ' ×ボタン押下時に元のメニューに戻る
            '==========================================================
            ' ユーザー操作以外が行われた場合はそのまま終了する
            If e.CloseReason <> CloseReason.UserClosing Then
                ' Closes caused by an application exit, a Windows shutdown or an owner form end
                ' here, so no menu is reopened. Only UserClosing goes on to the menu.
                Exit Sub
            End If

            ' メニューを呼び出し
            Select Case _eModeSupport

                Case enmModeSupport.EASY
                    ' An existing menu instance is reused. A new one is created only when the
                    ' shared reference is Nothing or already disposed.
                    If IsNothing(_frmEasyMenu) OrElse _frmEasyMenu.IsDisposed = True Then
                        _frmEasyMenu = New frmEasyMenu
                    End If
                    _frmEasyMenu.Show()

                Case enmModeSupport.NORMAL
                    ' The home form follows the same rule as the easy menu: it is reused if still
                    ' alive and recreated otherwise.
                    If IsNothing(_frmHome) OrElse _frmHome.IsDisposed = True Then
                        _frmHome = New frmHome
                    End If
                    _frmHome.Show()

            End Select

        Catch ex As Exception

            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, _
                                AccessLog.AccessLog.enmMessageLevel.ERR, _
                                Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, _
                                "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)

        End Try

    End Sub

    ''' <summary>
    ''' フォームの状態が保存される直前にデフォルトの値と異なる場合、キャンセルする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Settings_SettingChanging(ByVal sender As System.Object, _
                                         ByVal e As System.Configuration.SettingChangingEventArgs)
        Try
            ' While the form is minimised or maximised, saving LocationFrmEasySupport is
            ' cancelled, so the stored position stays the normal-state one. The handler receives
            ' every My.Settings change while the form is open, and all other setting names pass
            ' through.
            If Me.WindowState <> FormWindowState.Normal Then
                Select Case e.SettingName
                    Case "LocationFrmEasySupport"
                        e.Cancel = True
                End Select
            End If

        Catch ex As Exception

            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, _
                                   AccessLog.AccessLog.enmMessageLevel.ERR, _
                                   Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, _
                                   "", "")
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' かんたんサポートにメニュー戻りボタンが押下されたとき
    ''' </summary>
    ''' <param name="isActivated"></param>
    ''' <remarks></remarks>
    Private Sub UserControlSupport_ReturnMenu(ByVal isActivated As Boolean) Handles UserControlSupport.ReturnMenu
        ' Close raises FormClosing with UserClosing, which reopens the menu chosen by
        ' SetModeSupport. isActivated is not used.
        Me.Close()
    End Sub

    ''' <summary>
    ''' かんたんサポートのライセンス登録で、キーが登録された時に呼ばれる
    ''' </summary>
    ''' <param name="LKey">登録されたキー</param>
    ''' <remarks></remarks>
    Private Sub UserControlSupport_SetLKey(ByVal LKey() As String) Handles UserControlSupport.SetLKey
        Dim errMessage As String
        Dim i As Integer

        Try
            If LKey Is Nothing Then
                Exit Sub
            End If

            ' At least four parts are needed. Any parts after the fourth are ignored.
            If LKey.Length < 4 Then
                Exit Sub
            End If

            ' いずれかがからの場合は正常ではないので終了
            If LKey(0) = "" Or LKey(1) = "" Or LKey(2) = "" Or LKey(3) = "" Then
                ' A Nothing element compares equal to an empty string in Visual Basic, so a
                ' missing part also ends the method. Or evaluates all four comparisons.
                Exit Sub
            End If

            _LicenceKey(0) = LKey(0)
            _LicenceKey(1) = LKey(1)
            _LicenceKey(2) = LKey(2)
            _LicenceKey(3) = LKey(3)

            ' The shared mode becomes NORMAL, so later code that checks _eModeAct treats the
            ' program as registered.
            _eModeAct = enmModeAct.NORMAL

            ' Replace removes every case-sensitive occurrence of Lite from the caption.
            Me.Text = Me.Text.Replace("Lite", "")

            ' This repeats the non-lite layout from Load: the panel is hidden, the form shrinks by
            ' its height and the control fills the form.
            pnlVector.Enabled = False
            pnlVector.Visible = False
            Me.Height = Me.Height - pnlVector.Height
            UserControlSupport.Dock = DockStyle.Fill

            Me.Refresh()

            frmStartup.ToolStripMenuItemOpen.Text = "Air Back Personal を開く(&O)"
            frmStartup.ToolStripMenuItemEnd.Text = "Air Back Personal の終了(&X)"

            errMessage = ""
            ' The key is written to each separate settings file in index order. With a count of
            ' zero nothing is written. The first failure logs errMessage and stops the loop, so
            ' later files are skipped, and the user sees no message.
            For i = 0 To _SettingMain.tSeparateFile.Count - 1

                ' 設定保存
                _RdWrSettingFiles.LicenceKey = _LicenceKey
                If _RdWrSettingFiles.WriteMediaSettings(i, _
                                                        _SettingMain, _
                                                        _SettingsSeparate, _
                                                        "RI", System.Environment.UserName, False, errMessage) = False Then

                    ' ログ出力
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, _
                                        AccessLog.AccessLog.enmMessageLevel.ERR, _
                                        Name, System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", errMessage, "", "")

                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ' Unlike Load, this handler shows errors to the user under code M1301 instead of
            ' rethrowing.
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1301]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' かんたんサポートのエージェントの終了ボタンが押下されたとき
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UserControlSupport_KickAgent() Handles UserControlSupport.KickAgent
        Try
            Dim ps() As Process

            Dim running As Boolean
            ' SendFIN is called at most once, however many AirBackAgent processes exist. If none
            ' is running, nothing is sent.
            ps = System.Diagnostics.Process.GetProcessesByName("AirBackAgent")
            For Each p In ps
                ' エージェントがいたら、終了を行う
                frmStartup.SendFIN()
                Exit For
            Next

            ' After a first one-second pause, the loop checks again every second. It leaves only
            ' when no AirBackAgent process remains.
            Threading.Thread.Sleep(1000) ' エージェントが終了するまで1秒待つ
            Do
                running = False
                ps = System.Diagnostics.Process.GetProcessesByName("AirBackAgent")
                For Each p In ps
                    running = True
                    Exit For
                Next

                If running = True Then
                    Threading.Thread.Sleep(1000)
                End If
            Loop While (running = True)

            ' The agent is started again whether or not one was running before.
            frmStartup.KickAgent(False)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1302]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' fileMsi is handed unchanged to frmStartup's handler.
    ''' </summary>
    Private Sub UserControlSupport_KickUpdateProcess(ByVal fileMsi As String) Handles UserControlSupport.KickUpdateProcess
        ' The downloaded update takes the tray form's step, as the check at start does.
        frmStartup._userControlSupport_KickUpdateProcess(fileMsi)
    End Sub


    ''' <summary>
    ''' ベクターショップを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAccessVector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessVector.Click
        Try
            ' VECTOR is passed to Process.Start, so the shell opens it. Any failure is wrapped
            ' with the method name but, unlike Load, not logged.
            System.Diagnostics.Process.Start(VECTOR)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
End Class
