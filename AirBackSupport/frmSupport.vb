''' <summary>
''' Hosts UserControlSupport as a dialog: the constructor hands the control its mode, version
''' strings, log directory, file collector and proxy settings before calling Init, and the control's
''' ReturnMenu event sets the form's result from the activation flag and closes it.
''' </summary>
Public Class frmSupport

    Public Sub New(iniFile As String, version As String, eAirBack As clsActivation.enmAirBack, Optional versionMSSQL As String = "", Optional versionOp As String = "")
        ' このコードは、フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Try
            UserControlSupport.ModeAirBack = eAirBack
            UserControlSupport.VersionMain = version
            UserControlSupport.VersionMSSQL = versionMSSQL
            UserControlSupport.VersionOption = versionOp
            UserControlSupport.logDirectory = _logDir
            UserControlSupport.SetSupportFileCollector = _SupportFileCollector
            UserControlSupport.Init(_isLite, False, iniFile, False, False, False, False,
                                    Nothing, Nothing, Nothing, Nothing, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, Nothing, Nothing)
            ' Cancel is the starting result, so closing the dialog without ReturnMenu reports
            ' Cancel.
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ' Setup errors are only logged; the form still opens.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    Private Sub UserControlSupport_ReturnMenu(isActivated As Boolean) Handles UserControlSupport.ReturnMenu
        Try
            ' OK means the control reported activation; anything else is Cancel.
            If isActivated Then
                DialogResult = DialogResult.OK
            Else
                DialogResult = DialogResult.Cancel
            End If
            Close()
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Sub
End Class
