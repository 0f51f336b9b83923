' Lets other parts of the program drive this form: it replays button clicks, forwards restore
' results and readiness to _RestoreOrDelete, and blocks some settings changes. SetRstResult and
' SetRstReady do nothing until _RestoreOrDelete is assigned, so values sent before then are lost.
Imports CommonVB.commonModule
Imports CommunicateAgent.modCommunicateAgent

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Log表示ボタンのクリックをエミュレート
    ''' </summary>
    ''' <remarks>ショートカットからのコールドスタート時のみ</remarks>
    Friend Sub ClickBtnLog()
        ' Calls the shared click handler directly with btnLog as sender and empty event arguments,
        ' as a real click on that button would.
        btnCommon_Click(btnLog, New System.EventArgs())
    End Sub

    ''' <summary>掃除機の鳴き声を呼ぶ
    ''' FormSupportから呼ばれる。
    ''' </summary> 
    Public Sub SetRstResult(ByVal iRet As Integer)
        If _RestoreOrDelete Is Nothing Then Return
        _RestoreOrDelete.SetRstResult = iRet
    End Sub

    ''' <summary>
    ''' フォームサポートから掃除機初期化完了を通知する
    ''' </summary>
    Public Sub SetRstReady(ByVal IsReady As Boolean)
        If _RestoreOrDelete Is Nothing Then Return
        _RestoreOrDelete.SetRstReady = IsReady
    End Sub

    ''' <summary>
    ''' MainFormから掃除機を呼ぶ
    ''' </summary>
    ''' <returns>成否</returns>
    Public Function KickSupportForm() As Boolean
        ' PerformClick raises btnSupport's Click event as a user click would.
        btnSupport.PerformClick()
    End Function

    ''' <summary>
    ''' Settingsに変更があった時
    ''' </summary>
    Private Sub Settings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)
        Try
            ' Only in Normal state may LocationFrmHome change, so a minimized or maximized window
            ' never overwrites the stored position.
            If Me.WindowState <> FormWindowState.Normal AndAlso e.SettingName = "LocationFrmHome" Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ' The error is logged first, then rethrown with the method name appended.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                Now, _
                                AccessLog.AccessLog.enmMessageLevel.ERR, _
                                Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, 0, 0, 0, "", _
                                ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbNewLine & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
