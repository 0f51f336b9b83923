Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Xunit
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AirBackPersonal
Imports AirBackPersonal.modAirBack

''' <summary>
''' The first-time wizard, easy mode and the drive / media events, each from the program's start: the tray
''' form loads in this process against a temp profile (its ini points the folders and the agent link's ports
''' into the test) and the forms are driven through their own buttons, the dialogs answered by a timer.
''' In this process the program names its profile folder and ini after the test runner's exe, and finds no
''' AirBackAgent.exe beside it: SendWRF only logs that (the agent's own tests start it).
''' </summary>
Public Class JobsWizardTests
    Implements IDisposable

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "abwiz_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly _profile As String
    Private ReadOnly _log As String = Path.Combine(_dir, "log")
    Private ReadOnly _messages As New List(Of String)
    Private _portAgentToUi As Integer
    Private ReadOnly _portSupport As Integer = CommunicateAgentTests.FreePort()
    Private _tray As frmStartup
    Private _server As SupportServer.Server

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_dir, "config"))
        Dim exeName As String = Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        _profile = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RI", exeName)
        Directory.CreateDirectory(_profile)
        Dim ini As String = Path.Combine(_profile, exeName & ".ini")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(frmStartup).Assembly.Location), "AirBackPersonal.ini"), ini)
        _portAgentToUi = CommunicateAgentTests.FreePort()
        modCommon.WriteToIni(ini, "Folder", "Set", _profile)
        modCommon.WriteToIni(ini, "Folder", "Log", _log)
        modCommon.WriteToIni(ini, "Folder", "Temp", Path.Combine(_dir, "temp"))
        modCommon.WriteToIni(ini, "TCP/IP", "PortUiToAgent", CommunicateAgentTests.FreePort().ToString)
        modCommon.WriteToIni(ini, "TCP/IP", "PortAgentToUi", _portAgentToUi.ToString)
        modCommon.WriteToIni(ini, "Support", "server", "http://127.0.0.1:" & _portSupport & "/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _tray IsNot Nothing Then
            ' As its FormClosed does: Mono's disposed NotifyIcon stays shown and its finalizer then fails.
            _tray.NotifyIconAirBack.Visible = False
            _tray.BackgroundWorkerForMedia.CancelAsync()
        End If
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Dispose()
        Next
        If _tray IsNot Nothing Then _tray.Dispose()     ' hidden, so not among the open forms
        If _server IsNot Nothing Then _server.Stop()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _oldConfig)
        Directory.Delete(_dir, True)
    End Sub


    ''' <summary>The program's start: its tray form loads, as the application framework shows it.</summary>
    Private Sub StartProgram()
        ' Its single-instance check would end this process if another of its name (a test runner) ran.
        Assert.Single(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName))
        _tray = AirBackPersonal.My.MyProject.Forms.frmStartup
        _tray.Show()
    End Sub

    ''' <summary>
    ''' Answers the modal dialogs that the next clicks open, in order: each answer takes the first shown
    ''' dialog it fits. Once all are used, any other dialog is cancelled and recorded, so a test fails
    ''' instead of waiting.
    ''' </summary>
    Private Function Answer(ParamArray answers() As Func(Of Form, Boolean)) As Timer
        Dim queue As New Queue(Of Func(Of Form, Boolean))(answers)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dlg As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not dlg.Visible OrElse Not dlg.Modal Then Continue For
                                       If queue.Count > 0 Then
                                           If queue.Peek()(dlg) Then queue.Dequeue()
                                       Else
                                           _messages.Add("unexpected " & dlg.GetType.Name & ": " & dlg.Text)
                                           dlg.DialogResult = DialogResult.Cancel
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Mono's message box: its text is recorded and it is answered with result.</summary>
    Private Function Message(result As DialogResult) As Func(Of Form, Boolean)
        Return Function(dlg)
                   Dim text As FieldInfo = dlg.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                   If text Is Nothing Then Return False
                   _messages.Add(CStr(text.GetValue(dlg)))
                   dlg.DialogResult = result
                   Return True
               End Function
    End Function

    ''' <summary>Mono's folder browser: the user picks folder and presses OK.</summary>
    Private Shared Function Folder(path As String) As Func(Of Form, Boolean)
        Return Function(dlg)
                   Dim owner As FieldInfo = dlg.GetType.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)
                   Dim browser As FolderBrowserDialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(dlg), FolderBrowserDialog))
                   If browser Is Nothing Then Return False
                   browser.SelectedPath = path
                   dlg.DialogResult = DialogResult.OK
                   Return True
               End Function
    End Function

    ''' <summary>A click on one of the easy menu's picture panels, as the mouse gives it.</summary>
    Private Shared Sub ClickPanel(panel As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(panel, {EventArgs.Empty})
    End Sub

    ''' <summary>A source folder with nested folders and files.</summary>
    Private Function SourceTree(name As String) As String
        Dim root As String = Path.Combine(_dir, name)
        Directory.CreateDirectory(Path.Combine(root, "docs", "sub1", "sub2"))
        File.WriteAllText(Path.Combine(root, "top.txt"), "top")
        File.WriteAllText(Path.Combine(root, "docs", "a.txt"), "a")
        File.WriteAllText(Path.Combine(root, "docs", "sub1", "sub2", "deep.txt"), "deep")
        Return root
    End Function

    ''' <summary>The settings of earlier use, locally and on each medium: destinations backing up source.</summary>
    Private Function WriteSettings(source As String, ParamArray dests() As String) As typSettingMain
        Dim main As New typSettingMain
        main.Initialize()
        Dim separates(dests.Length - 1) As typSeparateSettings
        For i As Integer = 0 To dests.Length - 1
            Directory.CreateDirectory(dests(i))
            Dim file As New typSeparateFile
            file.Initialize()
            file.BackupToFolder = dests(i)
            file.Nickname = If(i = 0, "", "second")
            file.FileName = "0000ABCD_2026121512000" & i & ".cfg"
            main.AddSeparateFile(file)
            separates(i).Initialize()
            separates(i).FileName = file.FileName
            separates(i).SepareteUpdate = 1
            Dim folder As New typSetting
            folder.Initialize(enmBackupKind.FolderAtc)
            folder.IsDoAct = True
            folder.BackupObject.Add(source)
            separates(i).tSetting.Add(folder)
        Next
        Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(_profile, _log)
        Dim msg As String = ""
        For i As Integer = 0 To dests.Length - 1
            Assert.True(rw.WriteMediaSettings(i, main, separates, "RI", Environment.UserName, False, msg))
        Next
        rw.Write(_profile, True, main, separates, -1)
        Return main
    End Function

    Private Function ReadSettings(ByRef separates() As typSeparateSettings) As typSettingMain
        Dim main As New typSettingMain
        Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(_profile, _log).Read(_profile, True, main, separates))
        Return main
    End Function

    Private Shared Function FolderSources(separate As typSeparateSettings) As String()
        Return separate.tSetting.Where(Function(t) t.BackupKind = enmBackupKind.FolderAtc AndAlso t.IsDoAct).SelectMany(Function(t) t.BackupObject).ToArray()
    End Function

    <Fact>
    Public Sub FirstTimeWizardInNormalModeWritesEncryptedSettingsLocallyAndOnTheDestination()
        Dim dest As String = Path.Combine(_dir, "destA")
        Directory.CreateDirectory(dest)
        Dim source As String = SourceTree("src")
        StartProgram()
        ' No settings yet: the program opens the wizard.
        Dim wizard As frmFirstTime = Application.OpenForms.OfType(Of frmFirstTime)().Single()
        wizard.btnNext.PerformClick()   ' welcome -> licence
        wizard.btnNext.PerformClick()   ' no licence -> mode
        wizard.rdbNormal.Checked = True
        wizard.btnNext.PerformClick()   ' -> the drive list
        Assert.Contains(wizard.PanelDrives.Controls.OfType(Of DispDriveInfo.DispDriveInfo), Function(d) d.GetLogicalDrive = "/")
        wizard.btnNext.PerformClick()   ' -> the destination folder
        Using Answer(Folder(dest))
            wizard.btnRefer.PerformClick()
        End Using
        Assert.Equal(dest, wizard.txtFolder.Text)
        wizard.txtNick.Text = ""        ' the nickname is left blank
        wizard.btnNext.PerformClick()   ' -> sources
        Using Answer(Folder(source))
            wizard.btnBrawseFolder.PerformClick()
        End Using
        wizard.btnNext.PerformClick()   ' -> no security password
        wizard.btnNext.PerformClick()   ' -> compression / encryption
        wizard.rdbEncryption2.Checked = True
        wizard.txtPassphrase.Text = "ひみつ-1"
        wizard.txtReEnter.Text = "ひみつ-1"
        wizard.btnNext.PerformClick()   ' -> other settings
        wizard.btnNext.PerformClick()   ' -> confirmation
        Using Answer(Message(DialogResult.Yes), Message(DialogResult.No))
            wizard.btnNext.PerformClick()   ' 完了: read/write check passes by itself, register, no backup now
        End Using

        Assert.Equal({"設定を登録しますか？", "今すぐバックアップしますか？"}, _messages)
        Assert.True(wizard.IsDisposed)
        Assert.Equal(CInt(enmActFrm.HomeForm), AirBackPersonal.My.MySettings.Default.ActMode)
        Assert.True(_tray.ContextMenuStripAirBack.Enabled)
        Dim separates() As typSeparateSettings = Nothing
        Dim main As typSettingMain = ReadSettings(separates)
        Dim written As typSeparateFile = main.tSeparateFile.Single()
        Assert.Equal(dest, written.BackupToFolder)
        Assert.Equal("", written.Nickname)
        Assert.True(written.IsEncryption)
        Assert.Equal("ひみつ-1", DoDecryptPassphrase(written.PassPhrase))
        Assert.Equal({source}, FolderSources(separates.Single()))
        Assert.All(separates(0).tSetting, Sub(t) Assert.Equal(3, t.SaveGeneration))
        ' The medium holds its copy, and the program takes it as its own.
        Assert.True(File.Exists(Path.Combine(dest, "RI", Environment.UserName, written.FileName)))
        Using check As New clsCheckMedia
            check.SetttingPath = _profile
            check.MediaPath = dest
            Assert.Equal(clsCheckMedia.enmCheckMedia.MINE, check.CheckMedia())
            Assert.True(check.CheckChallengcode("ひみつ-1"))
        End Using
    End Sub

    <Fact>
    Public Sub EasyModeSavesTheChosenDestinationsSourcesAndSwitchesToNormalModeAndBack()
        Dim source As String = SourceTree("src")
        Dim added As String = Path.Combine(source, "docs", "sub1")
        WriteSettings(source, Path.Combine(_dir, "destA"), Path.Combine(_dir, "destB"))
        StartProgram()
        AirBackPersonal.My.MySettings.Default.ActMode = enmActFrm.EasyForm
        _tray.ToolStripMenuItemOpen.PerformClick()      ' the tray opens the mode's form
        Dim menu As frmEasyMenu = _frmEasyMenu
        Assert.True(menu.Visible)

        ClickPanel(menu.PanelButton1)                   ' かんたんバックアップ
        Dim easy As frmEasyBackup = _frmEasyBackup
        Assert.True(easy.Visible)
        Assert.False(menu.Visible)
        easy.cmbSelectSet.SelectedIndex = 1             ' the second destination
        Assert.Equal(Path.Combine(_dir, "destB") & " (second)", easy.cmbSelectSet.Text)
        Using Answer(Folder(added))
            easy.btnBrawseFolder.PerformClick()
        End Using
        Using Answer(Message(DialogResult.OK))
            easy.btnApply.PerformClick()                ' read/write check passes by itself, then register
        End Using
        Assert.Equal({"設定を登録しますか？"}, _messages)
        Assert.True(easy.IsDisposed)
        Assert.True(menu.Visible)
        Dim separates() As typSeparateSettings = Nothing
        ReadSettings(separates)
        Assert.Equal({source}, FolderSources(separates(0)))
        Assert.Equal({source, added}, FolderSources(separates(1)))
        Assert.Equal(2, separates(1).SepareteUpdate)
        Assert.Contains("O|" & added, File.ReadAllLines(Path.Combine(_dir, "destB", "RI", Environment.UserName, separates(1).FileName)))

        ClickPanel(menu.PanelButton3)                   ' サポート
        Dim support As frmEasySupport = _frmEasySupport
        Assert.True(support.Visible)
        Assert.True(menu.IsDisposed)
        DirectCast(support.UserControlSupport.Controls.Find("btnReturnMenu", True).Single(), Button).PerformClick()
        Assert.True(support.IsDisposed)
        Assert.True(_frmEasyMenu.Visible)

        Using Answer(Message(DialogResult.OK))
            ClickPanel(_frmEasyMenu.PanelButton4)       ' 標準モード
        End Using
        Assert.Equal(CInt(enmActFrm.HomeForm), AirBackPersonal.My.MySettings.Default.ActMode)
        Assert.True(_frmHome.Visible)
        Using Answer(Message(DialogResult.OK))
            _frmHome.btnChangeMode.PerformClick()       ' かんたんモードへ
        End Using
        Assert.Equal(CInt(enmActFrm.EasyForm), AirBackPersonal.My.MySettings.Default.ActMode)
        Assert.True(_frmEasyMenu.Visible)
        Assert.False(_frmHome.Visible)
        Assert.Equal({"設定を登録しますか？", "標準モードに切り替えます。よろしいですか？", "かんたんモードに切り替えます。よろしいですか？"}, _messages)
    End Sub

    <Fact>
    Public Sub EasyBackupThatCannotWriteTheMediumSaysSoAndKeepsTheSettings()
        Dim source As String = SourceTree("src")
        WriteSettings(source, Path.Combine(_dir, "destA"))
        ' A folder stands where the medium's common.cfg is written.
        Dim common As String = Path.Combine(_dir, "destA", "RI", Environment.UserName, "common.cfg")
        File.Delete(common)
        Directory.CreateDirectory(common)
        StartProgram()
        AirBackPersonal.My.MySettings.Default.ActMode = enmActFrm.EasyForm
        _tray.ToolStripMenuItemOpen.PerformClick()
        ClickPanel(_frmEasyMenu.PanelButton1)
        Dim easy As frmEasyBackup = _frmEasyBackup
        Using Answer(Folder(Path.Combine(source, "docs")))
            easy.btnBrawseFolder.PerformClick()
        End Using
        Using Answer(Message(DialogResult.OK), Message(DialogResult.OK))
            easy.btnApply.PerformClick()
        End Using
        Assert.Equal(2, _messages.Count)                ' 設定を登録しますか？, then the failure
        Assert.Equal(Cursors.Default, easy.Cursor)
        Assert.Equal({source}, FolderSources(_SettingsSeparate(0)))
        Assert.Equal(1, _SettingsSeparate(0).SepareteUpdate)
    End Sub

    ''' <summary>
    ''' The agent reports a destination that moved from F: to E: (KickExecuteMedia, then KickFindMedia).
    ''' The program takes both and its drive-letter timer checks the letters; there are no drive letters
    ''' under Mono (DriveInfo("F:\") throws), so the check ends there, logged, and nothing is remapped.
    ''' </summary>
    <Fact>
    Public Sub DriveLetterMoveFromTheAgentReachesTheLetterCheckAndRemapsNothingHere()
        Dim dest As String = Path.Combine(_dir, "destA")
        WriteSettings(SourceTree("src"), dest)
        StartProgram()
        Dim opLog As String = Path.Combine(_log, "op_" & Now.ToString("yyyyMMdd") & ".log")
        Using Answer()
            Assert.True(CommunicateAgent.CommunicationAgent.SendLinkMessage("localhost", _portAgentToUi, "KickExecuteMedia", "E21F"))
            Assert.True(CommunicateAgent.CommunicationAgent.SendLinkMessage("localhost", _portAgentToUi, "KickFindMedia", "E21F"))
            Dim deadline As Date = Now.AddSeconds(10)
            Do Until File.ReadAllText(opLog).Contains("tmrKick_Tick") OrElse Now > deadline
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
        End Using
        Assert.Contains(vbTab & "tmrKick_Tick" & vbTab, File.ReadAllText(opLog))
        Assert.Empty(_messages)
        Dim separates() As typSeparateSettings = Nothing
        Assert.Equal(dest, ReadSettings(separates).tSeparateFile.Single().BackupToFolder)
    End Sub

    ''' <summary>
    ''' The read/write check shown before sources are saved, on a destination that is gone: only the
    ''' destination is listed (sources are listed only for whole-drive backups), refused, and 戻る cancels.
    ''' </summary>
    <Fact>
    Public Sub ReadWriteCheckOfAMissingDestinationListsItRefusedAndCancels()
        Dim separate As New typSeparateSettings
        separate.Initialize()
        Dim folder As New typSetting
        folder.Initialize(enmBackupKind.FolderAtc)
        folder.IsDoAct = True
        folder.BackupObject.Add(SourceTree("src"))
        separate.tSetting.Add(folder)
        Dim missing As String = Path.Combine(_dir, "gone")
        Dim sources As Integer = -1
        Dim destination() As String = Nothing
        Using host As New Form, dlg As New dlgCheckReadWrite(host, missing, separate)
            host.Show()
            Using Answer(Function(d)
                             Dim shown As dlgCheckReadWrite = TryCast(d, dlgCheckReadWrite)
                             If shown Is Nothing Then Return False
                             sources = shown.DataGridViewListFrom.RowCount
                             destination = Enumerable.Range(0, 3).Select(Function(c) CStr(shown.DataGridViewListTo.Item(c, 0).Value)).ToArray()
                             shown.btnReturn.PerformClick()
                             Return True
                         End Function)
                Assert.Equal(DialogResult.Cancel, dlg.ShowDialog(host))
            End Using
        End Using
        Assert.Equal(0, sources)
        Assert.Equal({missing, "×", "×"}, destination)
        Assert.Empty(_messages)
    End Sub

    ''' <summary>The program's start with one destination, then the support server stand-in on the ini's port.</summary>
    Private Sub StartProgramAndSupportServer()
        WriteSettings(SourceTree("src"), Path.Combine(_dir, "destA"))
        StartProgram()
        _server = New SupportServer.Server(_portSupport, Path.Combine(_dir, "server"))
        _server.Start()
    End Sub

    <Fact>
    Public Sub UpdateConfirmedOnTheHomeSupportPageTakesTheTrayFormsUpdateStep()
        StartProgramAndSupportServer()
        Directory.CreateDirectory(Path.Combine(_dir, "server", "data", "files"))
        File.WriteAllText(Path.Combine(_dir, "server", "data", "files", "AirBackSetup.msi"), "msi")
        File.WriteAllText(Path.Combine(_dir, "server", "data", "update"), "{""version"":""1.6.0"",""file"":""http://127.0.0.1:" & _portSupport & "/files/AirBackSetup.msi""}")
        AirBackPersonal.My.MySettings.Default.ActMode = enmActFrm.HomeForm
        _tray.ToolStripMenuItemOpen.PerformClick()
        _frmHome.btnSupport.PerformClick()
        Using Answer(Message(DialogResult.Yes), Message(DialogResult.OK))
            DirectCast(_frmHome.UserControlSupport.Controls.Find("btnUpdate", True).Single(), Button).PerformClick()
        End Using
        ' Downloaded, then the tray form's step: here no updater was shipped beside the program.
        Assert.Equal("msi", File.ReadAllText(Path.Combine(Path.GetTempPath(), "AirBackSetup.msi")))
        Assert.Equal({"新しいバージョン (1.6.0) があります。" & vbCrLf & "アップデートしますか？", _
                      "再インストールするための環境がありません。[" & Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "ConsoleAfterDownLoad.exe") & "]"}, _messages)
    End Sub

    <Fact>
    Public Sub ProxySetOnTheEasySupportPageIsSavedAtExit()
        StartProgramAndSupportServer()
        AirBackPersonal.My.MySettings.Default.ActMode = enmActFrm.EasyForm
        _tray.ToolStripMenuItemOpen.PerformClick()
        ClickPanel(_frmEasyMenu.PanelButton3)           ' サポート
        Using Answer(Function(dlg)
                         If Not TypeOf dlg Is AirBackSupport.dlgProxy Then Return False
                         SupportTests.SetManualProxy(dlg, _portSupport)
                         Return True
                     End Function)
            DirectCast(_frmEasySupport.UserControlSupport.Controls.Find("btnProxy", True).Single(), Button).PerformClick()
        End Using
        Using Answer(Message(DialogResult.OK))
            _tray.ToolStripMenuItemEnd.PerformClick()       ' 終了
        End Using

        ' As the next start reads them.
        AirBackPersonal.My.MySettings.Default.Reload()
        Dim user As String = "", pass As String = "", host As String = "", isIE As Boolean = True
        modCommon.GetSettingProxy(AirBackPersonal.My.MySettings.Default, user, pass, host, isIE)
        Assert.Equal({"user1", "pass1", "127.0.0.1:" & _portSupport, "False"}, {user, pass, host, isIE.ToString})
    End Sub
End Class
