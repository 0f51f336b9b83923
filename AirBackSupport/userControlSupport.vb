Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The support panel: licence registration, support data, proxy settings, notices, update check,
''' online manual and agent restart. The support server's address is the working ini's
''' [Support] server (e.g. http://127.0.0.1:8080/); the calls go to its paths license, support,
''' info and update.
''' </summary>
Public Class userControlSupport

    Public Enum enmMode
        NA
        AtNormal
        Copy
        KeepMode
        ALONE
    End Enum

    Public Enum enmVersion
        GA
        REGULAR
        Personal
        NORMAL
    End Enum

    Public Enum enmRegistedLicence
        None
        Registed
    End Enum

    ' 以下の3つは、この部品が調べる情報を持たないため Unknown のみ
    Public Enum enmQtyLicence
        Unknown
    End Enum

    Public Enum enmRegistedUserInfo
        Unknown
    End Enum

    Public Enum enmTimeLimit
        Unknown
    End Enum

    ''' <summary>
    ''' _isActivated is set only by a successful registration in this panel, so a licence that Init
    ''' merely found recorded is reported here as False.
    ''' </summary>
    Public Event ReturnMenu(ByVal isActivated As Boolean)
    ''' <summary>
    ''' Carries the four trimmed licence key parts, and is raised only after the online path or
    ''' dlgLocalEntryReg succeeds.
    ''' </summary>
    Public Event SetLKey(ByVal LKey() As String)
    Public Event KickAgent()
    ''' <summary>
    ''' Carries the path of the installer downloaded into the temp folder; this panel does not start
    ''' it itself.
    ''' </summary>
    Public Event KickUpdateProcess(ByVal fileMsi As String)

    ''' <summary>
    ''' dlgProxy accepted values that no Init has handed back to a host yet. Shared, because the
    ''' proxy settings are those of the process, whichever panel changed them.
    ''' </summary>
    Private Shared _isProxyEdited As Boolean = False

    ''' <summary>
    ''' Stays Nothing until a host sets _Activation or btnEntry_Click creates one; the same object
    ''' is then handed to dlgLocalEntryReg.
    ''' </summary>
    Private _activationInfo As clsActivation = Nothing
    Private _iniFile As String = ""
    Private _logDirectory As String = ""
    Private _isActivated As Boolean = False
    Private _versionMain As String = ""
    Private _baseColor As Color = Color.Empty
    Private _withMenuButton As Boolean = False

#Region "プロパティ"

    Public Property _Activation() As clsActivation
        Get
            Return _activationInfo
        End Get
        Set(ByVal value As clsActivation)
            _activationInfo = value
        End Set
    End Property

    Public Property actMode() As enmMode
    Public Property kindVersion() As enmVersion
    Public Property ModeAirBack() As clsActivation.enmAirBack
    Public Property ModeDebug() As Boolean
    Public Property VersionMSSQL() As String = ""
    Public Property VersionOption() As String = ""

    Public Property BaseColor() As Color
        Get
            Return _baseColor
        End Get
        Set(ByVal value As Color)
            _baseColor = value
            ' Only the two group boxes take the colour, not the control itself.
            grpLicence.BackColor = value
            grpSupport.BackColor = value
        End Set
    End Property

    Public Property ShowVersion() As Boolean
        Get
            Return lblVersion.Visible
        End Get
        Set(ByVal value As Boolean)
            lblVersion.Visible = value
        End Set
    End Property

    Public Property withMenuButton() As Boolean
        Get
            Return _withMenuButton
        End Get
        Set(ByVal value As Boolean)
            _withMenuButton = value
            btnReturnMenu.Visible = value
        End Set
    End Property

    Public Property VersionMain() As String
        Get
            Return _versionMain
        End Get
        Set(ByVal value As String)
            ' Nothing becomes "", so UserAgent and the version comparison in CheckUpdate always
            ' get a string.
            _versionMain = If(value, "")
            lblVersion.Text = "バージョン：" & _versionMain
        End Set
    End Property

    Public Property logDirectory() As String
        Get
            Return _logDirectory
        End Get
        Set(ByVal value As String)
            _logDirectory = If(value, "")
        End Set
    End Property

    Public WriteOnly Property SetSupportFileCollector() As InterfaceSupportFileCollector
        Set(ByVal value As InterfaceSupportFileCollector)
            ' Without a collector, btnSendSupport_Click stops with an error before it creates any
            ' folder.
            _SupportFileCollector = value
        End Set
    End Property

    ''' <summary>
    ''' The proxy user in force. A value edited in dlgProxy and not yet handed back by Init stays.
    ''' </summary>
    Public Property proxyUser() As String
        Get
            Return If(_proxyUser, "")
        End Get
        Set(ByVal value As String)
            ' While dlgProxy edits are pending, a host that assigns its old saved value here does
            ' not overwrite them; once Init hands them back and clears the flag, assignments take
            ' effect again.
            If Not _isProxyEdited Then _proxyUser = If(value, "")
        End Set
    End Property

    Public Property proxyPass() As String
        Get
            Return If(_proxyPass, "")
        End Get
        Set(ByVal value As String)
            If Not _isProxyEdited Then _proxyPass = If(value, "")
        End Set
    End Property

    Private ReadOnly Property UserAgent() As String
        Get
            ' Sent as the user agent on every post to the support server, with the version set
            ' through VersionMain appended.
            Return "AirBack/" & _versionMain
        End Get
    End Property

#End Region

#Region "公開関数"

    ''' <summary>
    ''' Takes the host's settings and reports the licence state. The proxy values come back changed,
    ''' with isProxyChanged True, when dlgProxy has set others since the last Init; the host then
    ''' saves them. With isCheckUpdate the server is asked for an update.
    ''' </summary>
    Public Sub Init(ByVal isLite As Boolean, ByVal isModeActCrt As Boolean, ByVal iniFile As String,
                    ByVal isCheckUpdate As Boolean, ByVal flag5 As Boolean, ByVal flag6 As Boolean, ByVal flag7 As Boolean,
                    ByRef regLicence As enmRegistedLicence, ByRef timeLimit As enmTimeLimit,
                    ByRef qtyLicence As enmQtyLicence, ByRef regUserInfo As enmRegistedUserInfo,
                    ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String,
                    ByRef isUseIESetting As Boolean, ByRef isProxyChanged As Boolean, ByVal flag17 As Boolean)
        ' Errors are logged and swallowed, so any ByRef output that comes after the failing step
        ' keeps the value the caller passed in.
        Try
            _isLite = isLite
            _iniFile = If(iniFile, "")
            _logDir = _logDirectory
            ' The paths license, support, info and update are appended directly, so the address
            ' must end with a slash; if it is empty, MakeInformationFile returns nothing and
            ' CheckUpdate fails.
            _supportServer = ReadIniValue(_iniFile, "Support", "server")

            ' Pending dlgProxy values win over the host's: they are copied out, isProxyChanged
            ' asks the host to store them, and the shared flag is cleared so the next Init takes
            ' the host's values again.
            If _isProxyEdited Then
                proxyUser = _proxyUser
                proxyPass = _proxyPass
                proxyHost = _proxyHost
                isUseIESetting = _isUseIESetting
                isProxyChanged = True
                _isProxyEdited = False
            Else
                ' Otherwise the host's values become current, and isProxyChanged keeps whatever
                ' the caller passed.
                _proxyUser = If(proxyUser, "")
                _proxyPass = If(proxyPass, "")
                _proxyHost = If(proxyHost, "")
                _isUseIESetting = isUseIESetting
            End If

            ' ライセンス登録状態 (記録されたキーのみで判定)
            Dim isRegisted As Boolean = clsActivation.IsRegisted()
            ' Registration is judged only by both keys being present under HKLM; the other three
            ' results are always Unknown.
            regLicence = If(isRegisted, enmRegistedLicence.Registed, enmRegistedLicence.None)
            timeLimit = enmTimeLimit.Unknown
            qtyLicence = enmQtyLicence.Unknown
            regUserInfo = enmRegistedUserInfo.Unknown
            lblLicenceState.Text = If(isRegisted, "登録済みです。", "未登録です。")

            ' With False the check stays quiet: only a differing version brings a prompt, being up
            ' to date shows nothing, and failures are only logged.
            If isCheckUpdate Then CheckUpdate(False)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The agent may run only when a licence key and an activation key are recorded.
    ''' </summary>
    Public Function IsCanKickAgent(ByVal eAirBack As clsActivation.enmAirBack, ByVal flag2 As Boolean, ByVal flag3 As Boolean) As Boolean
        ' None of the three arguments affects the answer.
        Dim isRegisted As Boolean = clsActivation.IsRegisted()
        If Not isRegisted Then WriteLogForSupport("ライセンスが登録されていないため、エージェントを起動しません。")
        Return isRegisted
    End Function

    Public Sub MakeFingerPrint()
        ' Nothing in the program reads a fingerprint and its form is not known, so none is made.
    End Sub

    Public Function GetOneDayPassword() As String
        ' The maker's rule for a password valid for one day is not known: none is available.
        Return ""
    End Function

    Public Function SetFirstWizardInfoToRegistry() As Boolean
        ' Nothing in the program says what the first-run wizard records (and nothing calls the
        ' wrapper in frmStartup), so nothing is written.
        Return False
    End Function

    ''' <summary>
    ''' para is one command line: subkey, value name ("default" is the key's default value) and
    ''' data, where \" is a quote of the data, e.g. SOFTWARE\Classes\X\DefaultIcon default \""C:\a.exe,0"\"
    ''' Errors are thrown to the caller.
    ''' </summary>
    Public Function SetHKLMValueToRegistry(ByVal para As String) As Boolean
        ' Splits para into words; in the summary's example, \" adds a literal quote, the next
        ' quote opens grouping so the text up to ,0 stays whole, and the closing \" adds a quote,
        ' giving the data "C:\a.exe,0" with its quotes.
        Dim args As New List(Of String)
        Dim word As New System.Text.StringBuilder
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        Do While i < para.Length
            ' A backslash is an escape only before a quote; every other backslash, as in registry
            ' paths, is copied unchanged.
            If para(i) = "\"c AndAlso i + 1 < para.Length AndAlso para(i + 1) = """"c Then
                word.Append(""""c)
                i += 1
            ElseIf para(i) = """"c Then
                ' A bare quote is not copied; it only switches grouping, so "a b" becomes the
                ' single word a b.
                inQuote = Not inQuote
            ElseIf para(i) = " "c AndAlso Not inQuote Then
                ' Runs of spaces outside quotes produce no empty words.
                If word.Length > 0 Then args.Add(word.ToString())
                word.Clear()
            Else
                word.Append(para(i))
            End If
            i += 1
        Loop
        If word.Length > 0 Then args.Add(word.ToString())
        ' With fewer than three words nothing is written; words after the third are ignored.
        If args.Count < 3 Then Return False
        ' CreateSubKey opens the key or creates it; failures such as missing rights reach the
        ' caller as exceptions.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(args(0))
            ' The name is compared case-insensitively, so Default also targets the unnamed default
            ' value; the data is always stored as a string value.
            key.SetValue(If(args(1).ToLower() = "default", "", args(1)), args(2))
        End Using
        Return True
    End Function

    ''' <summary>
    ''' プロキシ設定ダイアログ。OK なら設定値を返す。
    ''' </summary>
    Public Function SetProxy(ByVal owner As IWin32Window, ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean) As Boolean
        Try
            ' The caller's values become current before the dialog opens and stay current even if
            ' it is canceled.
            _proxyUser = If(proxyUser, "")
            _proxyPass = If(proxyPass, "")
            _proxyHost = If(proxyHost, "")
            _isUseIESetting = isUseIESetting
            ' On OK, ShowProxyDialog also sets the shared pending flag, so the next Init reports
            ' these values as changed.
            If Not ShowProxyDialog(owner) Then Return False
            ' Whatever the fields hold after OK is returned to the caller.
            proxyUser = _proxyUser
            proxyPass = _proxyPass
            proxyHost = _proxyHost
            isUseIESetting = _isUseIESetting
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches the notices (server path info: one per line, tab-separated name, date, sender,
    ''' title and one-line HTML body; the name holds a "_") and writes each new one as name.html
    ''' in the folder and format frmDisplayInfomation reads. Returns the new titles, "" if none.
    ''' </summary>
    Public Function MakeInformationFile() As String
        Dim newTitles As String = ""
        Try
            ' With no server configured nothing is fetched and "" is returned.
            If _supportServer = "" Then Return ""
            Dim text As String = GetWebText(_supportServer & "info", _proxyUser, _proxyPass, _proxyHost, _isUseIESetting)
            Dim infoDir As String = GetInformationFolder()
            Directory.CreateDirectory(infoDir)
            ' 受信済みのお知らせ (削除されたものを再作成しないため)
            Dim received As String = Path.Combine(infoDir, "received.txt")
            Dim names As New List(Of String)
            ' received.txt lists every name ever written, so a notice whose file the user deleted
            ' is not written again.
            If File.Exists(received) Then names.AddRange(File.ReadAllLines(received))
            ' Each line is split on LF and has its CR trimmed, so answers with LF or CRLF line
            ' ends both parse.
            For Each line As String In text.Split(ControlChars.Lf)
                Dim fields() As String = line.TrimEnd(ControlChars.Cr).Split(ControlChars.Tab)
                ' Blank lines and lines with fewer than five fields are skipped; extra fields are
                ' ignored.
                If fields.Length < 5 Then Continue For
                ' GetFileName keeps only the last segment, so the file always lands directly in
                ' infoDir.
                Dim name As String = Path.GetFileName(fields(0))
                ' Names without "_" are skipped, and checking the in-memory list also drops
                ' duplicates within one answer.
                If name.IndexOf("_") < 0 OrElse names.Contains(name) Then Continue For
                ' Writes date, sender, title and body as four UTF-16 lines under the notice's
                ' name.
                File.WriteAllText(Path.Combine(infoDir, name & ".html"), fields(1) & vbCrLf & fields(2) & vbCrLf & fields(3) & vbCrLf & fields(4) & vbCrLf, System.Text.Encoding.Unicode)
                ' Each name is recorded right after its file is written, so if a later line fails,
                ' the earlier notices still count as received.
                File.AppendAllText(received, name & vbCrLf)
                names.Add(name)
                ' Each title ends with CRLF, so two new notices titled A and B give "A", CRLF,
                ' "B", CRLF.
                newTitles &= fields(3) & vbCrLf
            Next
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
        ' After an error, the titles gathered before the failure are still returned.
        Return newTitles
    End Function

    Public Sub DisplayInformation()
        Try
            ' ModeAirBack decides which product's notice folder the form reads.
            Using frm As New frmDisplayInfomation(ModeAirBack)
                frm.ShowDialog(FindForm())
            End Using
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The manual's address is the working ini's [DownLoad] manual.
    ''' </summary>
    Public Sub DispOnLineManual()
        Try
            Dim url As String = ReadIniValue(_iniFile, "DownLoad", "manual")
            If url = "" Then
                MessageBox.Show(FindForm(), "オンラインマニュアルの場所が設定されていません。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Process.Start opens the address with the shell's default handler.
            Process.Start(url)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            MessageBox.Show(FindForm(), ex.Message, "Air Back エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "内部処理"

    Private Function ShowProxyDialog(ByVal owner As IWin32Window) As Boolean
        Using dlg As New dlgProxy
            ' Cancel leaves both the pending flag and the proxy fields unchanged.
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Return False
        End Using
        _isProxyEdited = True
        Return True
    End Function

    ''' <summary>
    ''' Same folders as frmDisplayInfomation.ReadHistoryFiles.
    ''' </summary>
    Private Function GetInformationFolder() As String
        ' ForFS and ForMSSQL use the machine-wide CommonApplicationData; Personal and every other
        ' mode use the user's roaming ApplicationData.
        Select Case ModeAirBack
            Case clsActivation.enmAirBack.ForFS
                Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Contoso\AirBackFS\Information"
            Case clsActivation.enmAirBack.ForMSSQL
                Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Contoso\AirBack for MSSQL\Information"
            Case clsActivation.enmAirBack.Personal
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Contoso\AirBackPersonal\Information"
            Case Else
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Contoso\AirBack\Information"
        End Select
    End Function

    ''' <summary>
    ''' Asks the server (path update, answer {"version":"…","file":"URL"}); when it names another
    ''' version, downloads the file and hands it to the host. isAnswerAlways also reports
    ''' "up to date" and errors.
    ''' </summary>
    Private Sub CheckUpdate(ByVal isAnswerAlways As Boolean)
        Try
            Dim web As New clsWebAPI(_supportServer)
            Dim sendTable As New Hashtable
            sendTable.Add("version", _versionMain)
            Dim resTable As Hashtable = Nothing
            Dim errmsg As String = ""
            ' A missing server, a failed post and an empty answer all become one exception, so the
            ' Catch alone decides whether the user sees it.
            If _supportServer = "" OrElse Not web.PostData(UserAgent, _supportServer & "update", sendTable, resTable, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, errmsg) OrElse resTable Is Nothing Then
                Throw New ApplicationException("アップデート情報を取得できませんでした。" & vbCrLf & errmsg)
            End If
            ' Concatenating with "" turns a missing key, which gives Nothing, into "".
            Dim version As String = "" & resTable("version")
            Dim url As String = "" & resTable("file")
            ' Versions are compared only for equality, so any other string, older or newer, leads
            ' to the prompt.
            If version = "" OrElse url = "" OrElse version = _versionMain Then
                If isAnswerAlways Then MessageBox.Show(FindForm(), "お使いのバージョンは最新です。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If MessageBox.Show(FindForm(), "新しいバージョン (" & version & ") があります。" & vbCrLf & "アップデートしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return
            End If
            ' The file name is the last segment of the URL's path; for example, a path ending in
            ' /dl/setup.msi is saved as setup.msi in the temp folder.
            Dim fileMsi As String = Path.Combine(Path.GetTempPath(), Path.GetFileName(New Uri(url).LocalPath))
            If Not web.DownLoadFile2(url, fileMsi, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, errmsg) Then
                Throw New ApplicationException("アップデートをダウンロードできませんでした。" & vbCrLf & errmsg)
            End If
            RaiseEvent KickUpdateProcess(fileMsi)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            ' In silent mode failures are only logged.
            If isAnswerAlways Then MessageBox.Show(FindForm(), ex.Message, "Air Back エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "イベント"

    ''' <summary>
    ''' ライセンス登録。使用許諾の後、オンライン (path license, answer result OK with akey) で登録し、
    ''' インターネットに接続できなければ電話によるライセンス登録 (dlgLocalEntryReg) を行う。
    ''' </summary>
    Private Sub btnEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntry.Click
        Try
            Dim lKey() As String = {txtLKey1.Text.Trim(), txtLKey2.Text.Trim(), txtLKey3.Text.Trim(), txtLKey4.Text.Trim()}
            ' If any key part is empty, the method stops before the licence agreement is shown.
            If Array.IndexOf(lKey, "") >= 0 Then
                MessageBox.Show(FindForm(), "ライセンスキーを入力してください。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            Using dlg As New dlgEula
                ' Declining the agreement ends the method without registering anything.
                If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
            End Using
            ' The object is created on demand so that both paths below have one to write keys
            ' with.
            If _activationInfo Is Nothing Then _activationInfo = New clsActivation

            If IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                Dim sendTable As New Hashtable
                ' Sent joined as a-b-c-d, the same form in which SetLicenseKeyToRegistry stores
                ' it.
                sendTable.Add("lkey", String.Join("-", lKey))
                sendTable.Add("version", _versionMain)
                Dim resTable As Hashtable = Nothing
                Dim errmsg As String = ""
                If Not New clsWebAPI(_supportServer).PostData(UserAgent, _supportServer & "license", sendTable, resTable, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, errmsg) Then
                    Throw New ApplicationException("ライセンスを登録できませんでした。" & vbCrLf & errmsg)
                End If
                ' Even when the post succeeds, registration needs a result of exactly OK and a
                ' non-empty akey; any server message is shown.
                If resTable Is Nothing OrElse "" & resTable("result") <> "OK" OrElse "" & resTable("akey") = "" Then
                    MessageBox.Show(FindForm(), "ライセンスを登録できませんでした。" & vbCrLf & If(resTable Is Nothing, "", "" & resTable("message")), "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                ' The licence key is written first; if the activation key write then fails, the
                ' licence value stays recorded while IsRegisted still reports unregistered.
                If Not (_activationInfo.SetLicenseKeyToRegistry(lKey(0), lKey(1), lKey(2), lKey(3)) AndAlso _activationInfo.SetActivationKeyToRegistry("" & resTable("akey"))) Then
                    Throw New ApplicationException("ライセンスキーの登録ができません。")
                End If
            Else
                Using dlg As New dlgLocalEntryReg
                    dlg.Activation = _activationInfo
                    dlg.LicenseKey = lKey
                    If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                End Using
            End If

            ' Reached only after one of the two paths succeeds; ReturnMenu then reports this
            ' value.
            _isActivated = True
            lblLicenceState.Text = "登録済みです。"
            RaiseEvent SetLKey(lKey)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            MessageBox.Show(FindForm(), ex.Message, "Air Back エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' サポート情報を収集して1つの zip にまとめ、サポートサーバ (path support) に送信し、
    ''' 受け付けたサポート番号を表示する。
    ''' </summary>
    Private Sub btnSendSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSupport.Click
        ' The timestamp to the second gives each click a fresh folder and zip name.
        Dim workDir As String = Path.Combine(Path.GetTempPath(), "AirBackSupport" & Now.ToString("yyyyMMddHHmmss"))
        Dim zipFile As String = workDir & ".zip"
        Try
            If _SupportFileCollector Is Nothing Then Throw New ApplicationException("サポート情報を収集できません。")
            Me.Cursor = Cursors.WaitCursor
            Directory.CreateDirectory(workDir)
            If Not _SupportFileCollector.CopySupportFiles(workDir, _iniFile) Then
                Throw New ApplicationException("サポート情報を収集できませんでした。")
            End If
            ' CreateFromDirectory throws if zipFile already exists.
            System.IO.Compression.ZipFile.CreateFromDirectory(workDir, zipFile)

            Dim sendTable As New Hashtable
            sendTable.Add("version", _versionMain)
            sendTable.Add("product", ModeAirBack.ToString())
            Dim resTable As Hashtable = Nothing
            Dim apiResult As Boolean = False
            Dim authResult As Boolean = False
            Dim abaResult As Boolean = False
            Dim supportNo As String = ""
            Dim errmsg As String = ""
            If Not New clsWebAPI(_supportServer).SendSupportFile(UserAgent, _supportServer & "support", zipFile, sendTable, resTable, apiResult, authResult, abaResult, supportNo, errmsg) _
                OrElse Not (apiResult AndAlso authResult AndAlso abaResult) OrElse supportNo = "" Then
                Throw New ApplicationException("サポート情報を送信できませんでした。" & vbCrLf & errmsg)
            End If
            ' The cursor is restored before the result dialog opens.
            Me.Cursor = Cursors.Default
            Using dlg As New dlgAfterMakeSupportData
                ' The support number is put in front of the dialog's own text.
                dlg.lblMain.Text = "サポート番号：" & supportNo & vbCrLf & dlg.lblMain.Text
                dlg.ShowDialog(FindForm())
            End Using
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Me.Cursor = Cursors.Default
            MessageBox.Show(FindForm(), ex.Message, "Air Back エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                ' Both temp items are removed on success and on failure; cleanup errors are only
                ' logged, so they cannot replace the message already shown.
                If Directory.Exists(workDir) Then Directory.Delete(workDir, True)
                If File.Exists(zipFile) Then File.Delete(zipFile)
            Catch ex As Exception
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            End Try
        End Try
    End Sub

    Private Sub btnProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxy.Click
        ' The result is not used: on OK the pending flag makes the next Init report the proxy as
        ' changed.
        ShowProxyDialog(FindForm())
    End Sub

    Private Sub btnInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInformation.Click
        ' Notices are fetched first so that new ones are already on disk when the form reads the
        ' folder; the returned titles are not used.
        MakeInformationFile()
        DisplayInformation()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' With True the user is also told when the version is up to date or the check fails.
        CheckUpdate(True)
    End Sub

    Private Sub btnManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManual.Click
        DispOnLineManual()
    End Sub

    Private Sub btnKickAgent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKickAgent.Click
        RaiseEvent KickAgent()
    End Sub

    Private Sub btnReturnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnMenu.Click
        RaiseEvent ReturnMenu(_isActivated)
    End Sub

#End Region

End Class
