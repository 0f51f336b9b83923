Imports System.IO
Imports System.Net

''' <summary>
''' State that every support panel of the process shares (proxy, log folder, support server, file
''' collector) and the helpers the support forms and clsWebAPI call.
''' </summary>
Public Module ModAirBack
    ' プロキシ設定 (dlgProxy が OK で書き換える。ホストは "a.b.c.d:port")
    Friend _proxyUser As String = ""
    Friend _proxyPass As String = ""
    Friend _proxyHost As String = ""
    Friend _isUseIESetting As Boolean = False
    Friend _logDir As String = ""
    Friend _isLite As Boolean = False
    ' ホスト製品のサポートファイル収集クラス
    Friend _SupportFileCollector As InterfaceSupportFileCollector = Nothing
    ' サポートサーバの URL (作業用 ini の [Support] server)
    Friend _supportServer As String = ""

    ''' <summary>
    ''' サポート用ログに1行追加する。ログフォルダが未設定なら何もしない。例外は出さない。
    ''' </summary>
    Public Sub WriteLogForSupport(ByVal msg As String)
        Try
            If _logDir = "" Then Return
            Directory.CreateDirectory(_logDir)
            File.AppendAllText(Path.Combine(_logDir, "AirBackSupport.log"), Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & msg & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True when the support server answers through the given proxy settings.
    ''' </summary>
    Public Function IsInternetConnected(ByVal proxyUser As String, ByVal proxyPass As String, ByVal proxyHost As String, ByVal isUseIESetting As Boolean, ByVal isCheckSetting As Boolean) As Boolean
        Try
            If _supportServer = "" Then Return False
            GetWebText(_supportServer, proxyUser, proxyPass, proxyHost, isUseIESetting)
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Internet Explorer のプロキシ設定 (HKCU の ProxyServer) を返す。使っていなければ False。
    ''' </summary>
    Public Function IsUseProxyFromIE(ByRef proxy As String) As Boolean
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", False)
                If key Is Nothing OrElse CInt(key.GetValue("ProxyEnable", 0)) = 0 Then Return False
                proxy = CStr(key.GetValue("ProxyServer", ""))
                Return proxy <> ""
            End Using
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' GET of url as UTF-8 text, through the proxy as PostData sets it. Errors are thrown.
    ''' </summary>
    Friend Function GetWebText(ByVal url As String, ByVal proxyUser As String, ByVal proxyPass As String, ByVal proxyHost As String, ByVal isUseIESetting As Boolean) As String
        Dim req As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        If isUseIESetting Then IsUseProxyFromIE(proxyHost)
        If proxyHost <> "" Then
            req.Proxy = New WebProxy(proxyHost)
            req.Proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
        Else
            req.Proxy = Nothing
        End If
        req.Timeout = 10000
        Using res As WebResponse = req.GetResponse(), sr As New StreamReader(res.GetResponseStream(), System.Text.Encoding.UTF8)
            Return sr.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Value of [section] key in an ini file (names without case, surrounding quotes dropped, as
    ''' GetPrivateProfileString gives it); "" when the file or the key is missing.
    ''' </summary>
    Friend Function ReadIniValue(ByVal iniFile As String, ByVal section As String, ByVal key As String) As String
        Try
            If iniFile = "" OrElse Not File.Exists(iniFile) Then Return ""
            Dim inSection As Boolean = False
            For Each line As String In File.ReadAllLines(iniFile)
                Dim s As String = line.Trim()
                If s.StartsWith("[") Then
                    inSection = String.Compare(s.Trim("["c, "]"c), section, True) = 0
                ElseIf inSection AndAlso s.IndexOf("=") > 0 AndAlso String.Compare(s.Substring(0, s.IndexOf("=")).Trim(), key, True) = 0 Then
                    Return s.Substring(s.IndexOf("=") + 1).Trim().Trim(""""c)
                End If
            Next
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
        Return ""
    End Function
End Module
