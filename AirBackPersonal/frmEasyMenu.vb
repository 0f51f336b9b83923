' The form shows the easy-mode main menu, and five image panels act as its buttons. On load it
' marks easy mode as active, adjusts the caption and background for LITE mode, appends the
' version, and centres its saved position on first use. One click handler picks the action by
' sender: it opens the backup, restore or support form, switches to standard mode, or ends the
' session. Those forms sit in shared fields and are reused unless disposed. A settings-change
' handler is added on load and removed on close; while it is attached, it blocks location changes
' made outside the Normal window state.
Imports CommonVB.CommonFunc
Imports AirBackSupport
Imports AccessLog
Imports AccessLog.AccessLog
Imports PanelController.PanelEvents

Public Class frmEasyMenu
    Inherits Form

    ''' <summary>
    ''' Runs the PanelButton3 branch of the click handler. The support form is created or reused,
    ''' set to EASY, shown, and this menu is closed.
    ''' </summary>
    Friend Sub KickSupportForm()
        PanelButton_Click(PanelButton3, New EventArgs)
    End Sub

    Private Sub frmMainMenuEasy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim versionMain As String
        Dim versionAgent As String

        Try
            ' Marks easy mode as active. The PanelButton4 branch later overwrites this with
            ' HomeForm and saves it.
            My.Settings.ActMode = enmActFrm.EasyForm

            'LITE対応 20111107
            If _eModeAct = enmModeAct.LITE Then
                Me.Text = ChgFormCaption(Me.Text)
                Me.BackgroundImage = CType(_rm.GetObject("BACK_Easy_LITE"), System.Drawing.Bitmap)
            End If

            ' Stays subscribed for the form's lifetime; FormClosed detaches it so the settings
            ' object no longer calls into a closed form.
            AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging

            versionMain = ""
            versionAgent = ""
            ' Only versionMain is used afterwards.
            GetMeVersionWithAgent(versionMain, versionAgent, False)

            ' Appended after any LITE caption change, so the version follows the adjusted caption.
            Me.Text = Me.Text & "Version " & versionMain

            'メインメニューの表示位置
            If My.Settings.LocationFrmEasyMenu = _FirstPoint Then
                My.Settings.LocationFrmEasyMenu = New System.Drawing.Point( _
                                                    CInt((Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2)), _
                                                    CInt(Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2))
            End If

            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.INFORMATION, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", "かんたんメニュー表示", "", "")

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            ' Each handler shows its own code (M1101 to M1105), so a message identifies which
            ' handler failed.
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1101]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub frmEasyMenu_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Errors are swallowed here so that closing never raises.
            RemoveHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Settings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)
        Try
            ' While minimized or maximized, changes to LocationFrmEasyMenu are cancelled, so the
            ' stored value keeps the last Normal-state position. Other settings pass through.
            If Me.WindowState <> FormWindowState.Normal Then
                Select Case e.SettingName
                    Case "LocationFrmEasyMenu"
                        e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1102]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region "メインメニュー"
    Private Sub PanelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        PanelButton1.Click, PanelButton2.Click, PanelButton3.Click, PanelButton4.Click, PanelButton5.Click

        Try
            ' Select Case True with Is matches the sender by reference. A sender that is not one
            ' of the five panels matches nothing and does nothing.
            Select Case True
                Case sender Is PanelButton1
                    'かんたんバックアップ
                    If _frmEasyBackup Is Nothing OrElse _frmEasyBackup.IsDisposed Then
                        _frmEasyBackup = New frmEasyBackup
                    End If
                    _frmEasyBackup.Show()
                    ' This menu is hidden, not closed, so the instance and its settings handler
                    ' remain.
                    Me.Hide()

                Case sender Is PanelButton2
                    If _frmEasyRestore Is Nothing OrElse _frmEasyRestore.IsDisposed Then
                        _frmEasyRestore = New frmEasyRestore
                    End If
                    _frmEasyRestore.Show()
                    Me.Hide()

                Case sender Is PanelButton3
                    'インターネットサポート
                    If _frmEasySupport Is Nothing OrElse _frmEasySupport.IsDisposed Then
                        _frmEasySupport = New frmEasySupport
                    End If
                    ' The mode is set on every show, reused instances included.
                    _frmEasySupport.SetModeSupport = frmEasySupport.enmModeSupport.EASY
                    _frmEasySupport.Show()
                    ' Unlike backup and restore, this branch closes the menu, which also fires
                    ' FormClosed and detaches the settings handler.
                    Me.Close()

                Case sender Is PanelButton4
                    '標準モード
                    If MessageBox.Show(Me, "標準モードに切り替えます。よろしいですか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    ' The mode is saved before the home form is built, so the persisted setting
                    ' already says standard mode.
                    My.Settings.ActMode = enmActFrm.HomeForm
                    My.Settings.Save()
                    Me.Hide()

                    ' Any existing home form is closed, disposed and replaced, so a fresh instance
                    ' is always shown.
                    If _frmHome IsNot Nothing Then
                        _frmHome.Close()
                        _frmHome.Dispose()
                        _frmHome = Nothing
                    End If

                    _frmHome = New frmHome
                    _frmHome.Show()
                    ' Runs the btnHome click right after showing, before this menu closes.
                    _frmHome.btnHome.PerformClick()
                    Me.Close()

                Case sender Is PanelButton5
                    'terminate
                    If _frmHome IsNot Nothing Then
                        _frmHome.Close()
                    End If
                    My.Settings.Save()
                    Me.Close()
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1103]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PanelButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles _
        PanelButton1.MouseEnter, PanelButton2.MouseEnter, PanelButton3.MouseEnter, _
        PanelButton4.MouseEnter, PanelButton5.MouseEnter

        Try

            Select Case True
                Case sender Is PanelButton1
                    ' The matching "on" image replaces the panel background while the mouse is
                    ' over it; MouseLeave sets the "off" image with the same number.
                    PanelButton1.BackgroundImage = My.Resources.menu_on_01

                Case sender Is PanelButton2
                    PanelButton2.BackgroundImage = My.Resources.menu_on_03

                Case sender Is PanelButton3
                    PanelButton3.BackgroundImage = My.Resources.menu_on_05

                Case sender Is PanelButton4
                    PanelButton4.BackgroundImage = My.Resources.menu_on_07

                Case sender Is PanelButton5
                    PanelButton5.BackgroundImage = My.Resources.menu_on_09
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1104]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PanelButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles _
        PanelButton1.MouseLeave, PanelButton2.MouseLeave, PanelButton3.MouseLeave, _
        PanelButton4.MouseLeave, PanelButton5.MouseLeave

        Try
            ' The cursor is reset on every leave, whichever panel sent it.
            Me.Cursor = Cursors.Default

            Select Case True
                Case sender Is PanelButton1
                    PanelButton1.BackgroundImage = My.Resources.menu_off_01

                Case sender Is PanelButton2
                    PanelButton2.BackgroundImage = My.Resources.menu_off_03

                Case sender Is PanelButton3
                    PanelButton3.BackgroundImage = My.Resources.menu_off_05

                Case sender Is PanelButton4
                    PanelButton4.BackgroundImage = My.Resources.menu_off_07

                Case sender Is PanelButton5
                    PanelButton5.BackgroundImage = My.Resources.menu_off_09
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M1105]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
