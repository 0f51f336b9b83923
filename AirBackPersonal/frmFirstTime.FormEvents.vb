' Runs the first-time setup wizard form from loading to closing. On load it adapts the caption,
' background and guide text to LITE or Personal mode and logs the start. It then initialises
' UserControlSupport with the version, log path, support-file collector and the proxy values read
' from My.Settings. After that it resets the input controls, fills the drive panel and tree view,
' and shows the starting page. On closing it stores the proxy credentials through EzCrypt,
' disposes the support control and drops the drive data; a user close before the final settings
' ends the whole process.
Imports System.Reflection
Imports AirBackSupport
Imports CommonVB

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

    Private Sub frmFirstTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'AirBack Personal / AirBack Personal Lite を起動
        Try
            Dim objSupportFiles As InterfaceSupportFileCollector

            Dim blnUseForce As Boolean
            Dim blnUseProxy As Boolean
            Dim strUserProxy As String
            Dim strPassProxy As String
            Dim strNamePoxy As String
            Dim lp_user_licence As AirBackSupport.userControlSupport.enmQtyLicence
            Dim enmRegistedLicence As AirBackSupport.userControlSupport.enmRegistedLicence
            Dim enmRegistedUserInfo As AirBackSupport.userControlSupport.enmRegistedUserInfo
            Dim refdrObj As SingletonDrives
            Dim lp_opt As AirBackSupport.userControlSupport.enmTimeLimit
            Dim localAppDataPath As String
            Dim ex_name As String

            '=== 初期処理ここから ===================================================================

            _imgWelcomSave = Me.ManagedPanel1.BackgroundImage
            ' The welcome image and guide text are saved to fields before the LITE branch below
            ' replaces them.
            _txtMsgSave = Me.lblGuide.Text

            ' Only LITE mode changes the background and guide text and disables folder browsing;
            ' Personal mode hides and disables the lblVector label and the btnAccessVector button
            ' instead.
            If _eModeAct = enmModeAct.LITE Then
                Me.Text = ChgFormCaption(Me.Text)
                Me.ManagedPanel1.BackgroundImage = CType(_rm.GetObject("BACK_Welcome_LITE"), System.Drawing.Bitmap)                '背景を変更
                Me.lblGuide.Text = _
                    "ライセンスキーを入力してください。" & vbCrLf & _
                    "Air Back Personal Liteをご利用の場合はライセンスキーを" & vbCrLf & _
                    "入力せずに、[次へ]をクリックしてください"
                Me.btnBrawseFolder.Enabled = False
            Else
                'Personalの場合
                Me.lblVector.Visible = False
                Me.lblVector.Enabled = False
                Me.btnAccessVector.Visible = False
                Me.btnAccessVector.Enabled = False
            End If
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Information, Me.Name, MethodInfo.GetCurrentMethod.Name, Nothing, Nothing, Nothing, "", "初回設定ウィザード開始", "", "")    'ログに出力

            Dim strVersion, strFileVersion As String
            strVersion = ""
            strFileVersion = ""
            ' The caption takes its version from this call, made with False; strVersion from the
            ' second call, made with True, is what VersionMain receives.
            GetMeVersionWithAgent(strVersion, strFileVersion, False)
            Me.Text = Me.Text & "Version " & strVersion

            objSupportFiles = New clsCopySupportFiles
            ' The ini path handed to Init is ApplicationData\RI\<exe name>\<exe name>.ini, so an
            ' executable App.exe gives a path ending in RI\App\App.ini.
            localAppDataPath = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath))
            ex_name = IO.Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath) & ".ini"

            'UserControlSupport初期化
            GetMeVersionWithAgent(strVersion, strFileVersion, True)
            ' The proxy variables start empty and False, so they keep those values wherever
            ' GetSettingProxy or Init does not set them.
            strUserProxy = ""
            strPassProxy = ""
            strNamePoxy = ""
            blnUseForce = False
            blnUseProxy = False

            GetSettingProxy(My.Settings, strUserProxy, strPassProxy, strNamePoxy, blnUseForce)
            With UserControlSupport
                .ModeDebug = _debugMode
                .VersionMain = strVersion
                'ログフォルダパスのセット
                .logDirectory = _LogPath
                'サポートファイルコレクター
                .SetSupportFileCollector = objSupportFiles
                'プロキシー設定）
                .proxyUser = strUserProxy
                .proxyPass = strPassProxy
                ' The first argument is True only in LITE mode. blnUseProxy is still False when
                ' passed here, so it can be True afterwards only if Init sets it.
                .Init(CType(IIf(_eModeAct = enmModeAct.LITE, True, False), Boolean), False, IO.Path.Combine(localAppDataPath, ex_name), False, False, False, False, enmRegistedLicence, lp_opt, lp_user_licence, enmRegistedUserInfo, strUserProxy, strPassProxy, strNamePoxy, blnUseForce, blnUseProxy, False)
            End With
            ' Proxy values go back to My.Settings only when proxy use is reported; otherwise the
            ' stored proxy settings stay unchanged.
            If blnUseProxy = True Then
                SaveSettingProxy(strUserProxy, strPassProxy, strNamePoxy, blnUseForce, My.Settings)
            End If

            ' Display control initialization.
            Me.txtFolder.Text = ""
            Me.txtNick.Text = ""
            Me.txtMemo.Text = ""
            Me.lblDisp72.Text = ""
            Me.lblDisp73.Text = ""
            Me.lblDisp74.Text = ""
            Me.lblDisp71.Text = ""

            Me.rdbEasy.Checked = True
            ' Index 1 is the preselected generation count, marked as the default.
            Me.cmbGeneration.SelectedIndex = 1  ' *DEFAULT*
            Me.cmbDelMethod.SelectedIndex = 0
            Me.cmbCnvFileName.SelectedIndex = 0
            ' Mono draws no text in a right-aligned NumericUpDown: the generations are shown left-aligned.
            Me.numUpDwGeneration.TextAlign = HorizontalAlignment.Left

            ' Display icon.
            Me.picCurrentIcon.Image = GetIconImage(".abk", My.Resources.AirBackIcon.ToBitmap, False)

            '======================================================================================
            ' Drive information
            '======================================================================================
            refdrObj = SingletonDrives.GetInstance

            ' Call drive information display funciton.
            InitManagedPanel4(refdrObj)

            '======================================================================================

            Dim fix As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings

            ' Display TreeView.
            DispTreeView(Me.TreeViewSelect, Me.ImageListForTreeView, fix, False, False, True)

            ' Set beginning position.
            ChangePanel(_ePage)

            ' All expansion.
            Me.TreeViewSelect.ExpandAll()
            ' The watch timer is enabled only after every step above has succeeded; an exception
            ' skips it and leaves the timer off.
            Me.tmrWatch.Enabled = True

        Catch ex As Exception
            ' Load failures are logged and shown with code M1401; the form stays open in whatever
            ' partly initialised state it reached.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodInfo.GetCurrentMethod.Name, Nothing, Nothing, Nothing, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1401]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmFirstTime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim bytSrc() As Byte
        Dim bytDest() As Byte
        Try

            ' Each credential is processed only when it is non-empty, so an empty user or password
            ' leaves the previously saved value in place. EzCrypt receives the first element of a
            ' buffer sized to the string length, and trailing NUL bytes are trimmed before the
            ' ASCII text is stored.
            If (Me.UserControlSupport.proxyUser.Length > 0) Then
                ReDim bytSrc(Me.UserControlSupport.proxyUser.Length - 1)
                EzCrypt(Me.UserControlSupport.proxyUser, bytSrc(0))
                My.Settings.proxyUser = System.Text.Encoding.ASCII.GetString(bytSrc).TrimEnd(Chr(0))
            End If

            If (Me.UserControlSupport.proxyPass.Length > 0) Then
                ReDim bytDest(Me.UserControlSupport.proxyPass.Length - 1)
                EzCrypt(Me.UserControlSupport.proxyPass, bytDest(0))
                My.Settings.proxyPass = System.Text.Encoding.ASCII.GetString(bytDest).TrimEnd(Chr(0))
            End If
            ' Settings are saved before the support control is disposed, while its proxy values
            ' are still readable.
            My.Settings.Save()

            'Proxy設定が正しく設定されたのはココだけ
            Me.UserControlSupport.Dispose()

            _lstDrive = Nothing ' Discard information of the drive that is in the main memory.

            ' Drive display controls are reset after the in-memory drive list is discarded, so
            ' nothing still shows the old drives.
            ResetDispDriveControl()

            ' Only a user-initiated close before the final settings ends the application here.
            ' Closes with other reasons, or after _IsFinalSetted is True, fall through to normal
            ' closing.
            If e.CloseReason = CloseReason.UserClosing AndAlso _IsFinalSetted = False Then   'Reset schedule.
                ' ActivationForm is stored so the interrupted setup is not treated as a completed
                ' configuration.
                My.Settings.ActMode = enmActFrm.ActivationForm
                My.Settings.Save()
                ' End stops the process immediately, so settings are saved first and the tray icon
                ' is hidden to keep it from remaining after exit.
                frmStartup.NotifyIconAirBack.Visible = False
                End
            End If


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, MethodInfo.GetCurrentMethod.Name, Nothing, Nothing, Nothing, "", ex.Message, "", "")
            ' Closing failures are reported with code M1402 and the close continues.
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1402]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmFirstTime_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' Logs that the wizard was interrupted before saving settings and closing.
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Information, Me.Name, MethodInfo.GetCurrentMethod.Name, Nothing, Nothing, Nothing, "", "初回設定ウィザード中断", "", "")    'ログに出力
        My.Settings.Save()
        ' Close raises the FormClosing handler above, which saves the proxy values and may end the
        ' application.
        Me.Close()
    End Sub

End Class
