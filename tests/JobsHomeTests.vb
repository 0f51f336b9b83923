Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AirBackPersonal

''' <summary>
''' The home window's jobs through the program's own code: destinations, sources and options. Each test
''' writes a profile with ReadWriteSettingFiles (XDG_CONFIG_HOME in a temp folder), loads it into the
''' program's state as frmStartup's Load does, shows frmHome and clicks its buttons. Message boxes and
''' the sources' check list are answered with their default button, and their titles are kept.
''' </summary>
Public Class JobsHomeTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID gives each test its own folder. Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "abhome_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The old value is kept so Dispose can restore it. Environment variables are process-wide, so
    ''' a change would otherwise leak into later tests.
    ''' </summary>
    Private ReadOnly _oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ''' <summary>
    ''' The settings folder is config\RI\AirBackPersonal under the redirected config root. Both
    ''' WriteProfile and the program read and write here.
    ''' </summary>
    Private ReadOnly _setPath As String = Path.Combine(_dir, "config", "RI", "AirBackPersonal")
    ''' <summary>
    ''' These are the titles of the answered dialogs, in answer order. Errors filters them, and one
    ''' test compares them directly.
    ''' </summary>
    Private ReadOnly _titles As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread. A modal dialog runs its own message loop, so
    ''' the timer still fires every 100 ms and can click the dialog while the button click that
    ''' opened it is waiting.
    ''' </summary>
    Private ReadOnly _answer As New Timer With {.Interval = 100}
    Private _home As frmHome

    Public Sub New()
        ' This is set before any settings object reads the location, so the program's config path
        ' lands in the temp folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_dir, "config"))
        Directory.CreateDirectory(_setPath)
        Directory.CreateDirectory(Dest(1))
        Directory.CreateDirectory(Dest(2))
        Directory.CreateDirectory(Path.Combine(_dir, "log"))
        ' Forms already answered are remembered, so a dialog still closing on the next tick is not
        ' clicked again.
        Dim answered As New HashSet(Of Form)
        AddHandler _answer.Tick, Sub()
                                     For Each dlg As Form In Application.OpenForms.Cast(Of Form).ToList
                                         ' Only visible check-list dialogs and message boxes that
                                         ' have an accept button are answered. Message boxes are
                                         ' matched by their type name, and clicking the accept
                                         ' button picks the default answer.
                                         If dlg.Visible AndAlso dlg.AcceptButton IsNot Nothing AndAlso answered.Add(dlg) AndAlso _
                                            (TypeOf dlg Is dlgCheckList OrElse dlg.GetType.Name = "MessageBoxForm") Then
                                             _titles.Add(dlg.Text)
                                             dlg.AcceptButton.PerformClick()
                                         End If
                                     Next
                                 End Sub
        ' The timer starts in the constructor, so dialogs are answered for the whole test.
        _answer.Start()
    End Sub

    ''' <summary>
    ''' The timer is stopped first, so it cannot click anything while the home window is disposed.
    ''' Then the variable is restored and the temp tree removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _answer.Dispose()
        If _home IsNot Nothing Then _home.Dispose()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _oldConfig)
        Directory.Delete(_dir, True)
    End Sub

    Private Function Dest(ByVal n As Integer) As String
        Return Path.Combine(_dir, "dest" & n)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Destinations "disk n" with their six sources, in common.cfg and their own files.</summary>
    Private Sub WriteProfile(ByVal ParamArray dests() As Integer)
        ' For each n, a separate file is registered in main and a separate settings entry with the
        ' same file name is made. Write stores them all. For example, n = 2 gives folder dest2,
        ' nickname disk2 and file 0000ABCD_20261215120002.cfg.
        Dim main As New typSettingMain
        main.Initialize()
        ' RelationExt starts as .txt, so the options test can see it change to .abk.
        main.RelationExt = ".txt"
        Dim separates As New List(Of typSeparateSettings)
        For Each n As Integer In dests
            Dim file As New typSeparateFile
            file.Initialize()
            file.BackupToFolder = Dest(n)
            file.Nickname = "disk" & n
            file.FileName = "0000ABCD_2026121512000" & n & ".cfg"
            main.AddSeparateFile(file)
            Dim separate As New typSeparateSettings
            separate.Initialize()
            separate.FileName = file.FileName
            separates.Add(separate)
        Next
        ' Write's Boolean result is dropped. A failed write would show up when ShowHome's Read
        ' assertion fails.
        Call New ReadWriteSettingFiles.ReadWriteSettingFiles(_setPath, _dir).Write(_setPath, True, main, separates.ToArray, -1)
    End Sub

    ''' <summary>Reads the profile into the program's state as frmStartup's Load does and shows the home window.</summary>
    Private Function ShowHome() As frmHome
        ' Only one home window exists at a time, so a restart disposes the previous one first.
        If _home IsNot Nothing Then _home.Dispose()
        modAirBack._SetPath = _setPath
        ' The program's state lives in shared module fields that outlive each test. A log path
        ' from an earlier test is replaced, but one already inside this test's folder is kept,
        ' such as the ini folder the options test sets before its restart.
        If modAirBack._LogPath Is Nothing OrElse Not modAirBack._LogPath.StartsWith(_dir) Then modAirBack._LogPath = Path.Combine(_dir, "log")
        modAirBack._TmpPath = Path.Combine(_dir, "tmp")
        modAirBack._TimeOut = 5000
        modAirBack._eModeAct = modAirBack.enmModeAct.NORMAL
        ' The log and settings objects are made again on the current paths, so nothing from an
        ' earlier test's folders is used.
        modAirBack._AccessLog = New AccessLog.AccessLog(modAirBack._LogPath)
        modAirBack._RdWrSettingFiles = New ReadWriteSettingFiles.ReadWriteSettingFiles(_setPath, modAirBack._LogPath)
        ' Read fills _SettingMain and _SettingsSeparate by reference. The test stops here if the
        ' profile cannot be read.
        Assert.True(modAirBack._RdWrSettingFiles.Read(_setPath, True, modAirBack._SettingMain, modAirBack._SettingsSeparate))
        _home = New frmHome
        _home.Show()
        Return _home
    End Function

    ''' <summary>
    ''' A separate reader loads what is on disk now, apart from the program's in-memory state, so
    ''' the assertions see only what was saved.
    ''' </summary>
    Private Function Saved(ByRef separates() As typSeparateSettings) As typSettingMain
        Dim main As typSettingMain
        Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(_setPath, _dir).Read(_setPath, True, main, separates))
        Return main
    End Function

    ''' <summary>The copy of the settings on the medium of destination n.</summary>
    Private Function OnMedium(ByVal n As Integer) As typSettingMain
        Dim main As typSettingMain, separates() As typSeparateSettings = Nothing
        ' Each destination keeps its own copy of the settings under RI and the user name on its
        ' medium.
        Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(_setPath, _dir).Read(Path.Combine(Dest(n), "RI", Environment.UserName), True, main, separates))
        Return main
    End Function

    ''' <summary>How often SendWRF ran: frmStartup's Load, which opens the agent link, does not run here, so each call logs that it could not send.</summary>
    Private Function WrfCount() As Integer
        ' Lines holding SendWRF between tabs are counted in every op_*.log below the test folder,
        ' so a log folder moved during the test is counted too. Tests compare the count before and
        ' after a step.
        Return Directory.GetFiles(_dir, "op_*.log", SearchOption.AllDirectories).Sum(Function(log) File.ReadAllLines(log).Count(Function(l) l.Contains(vbTab & "SendWRF" & vbTab)))
    End Function

    Private Function Errors() As IEnumerable(Of String)
        ' Any answered dialog whose title contains エラー counts as an error, and each test ends by
        ' expecting none.
        Return _titles.Where(Function(t) t.Contains("エラー"))
    End Function

    <Fact>
    Public Sub DestinationIsAddedEditedAndDeletedAndTheSettingsRewritten()
        WriteProfile(1)
        Dim home As frmHome = ShowHome()
        ' Backup and then SetBackup2 open the destinations page.
        home.btnBackup.PerformClick()
        home.btnSetBackup2.PerformClick()

        ' 追加: the second disk, with a blank nickname.
        home.btnComm21.PerformClick()
        ' btnComm22 advances the add pages. After the folder and nickname are typed, three more
        ' clicks finish the add, which saves the settings.
        home.btnComm22.PerformClick()
        Dim added As SetBackupTo.SetBackupTo = home.TabBackupTo.SelectedTab.Controls.OfType(Of SetBackupTo.SetBackupTo).Single
        Find(Of TextBox)(added, "txtAdd2Folder").Text = Dest(2)
        Find(Of TextBox)(added, "txtAdd2Nickname").Text = ""
        For page As Integer = 2 To 4
            home.btnComm22.PerformClick()
        Next
        Dim separates() As typSeparateSettings = Nothing
        Dim main As typSettingMain = Saved(separates)
        Assert.Equal({Dest(1), Dest(2)}, main.tSeparateFile.Select(Function(f) f.BackupToFolder))
        ' The blank nickname is stored as it is.
        Assert.Equal("", main.tSeparateFile(1).Nickname)
        ' The new destination gets its own tab beside the first.
        Assert.Equal(2, home.TabBackupTo.TabPages.Count)

        ' 編集 of the first: a new nickname, here and on its medium, and the agent told.
        Dim wrf As Integer = WrfCount()
        ' With the first tab selected, btnComm22 opens the edit page, and the second click saves
        ' it.
        home.TabBackupTo.SelectedIndex = 0
        home.btnComm22.PerformClick()
        Find(Of TextBox)(home.TabBackupTo.SelectedTab, "txtEditNickName").Text = "メイン"
        home.btnComm22.PerformClick()
        Assert.Equal("メイン", Saved(separates).tSeparateFile(0).Nickname)
        Assert.Equal("メイン", OnMedium(1).tSeparateFile.Single.Nickname)
        ' The edit sends exactly one WRF.
        Assert.Equal(wrf + 1, WrfCount())

        ' 削除 of the second, with its settings exported to a folder typed in.
        home.TabBackupTo.SelectedIndex = 1
        home.btnComm23.PerformClick()
        Find(Of RadioButton)(home.TabBackupTo.SelectedTab, "rdbExport2").Checked = True
        ' Dest(1) is used as the export folder because it already exists.
        Find(Of TextBox)(home.TabBackupTo.SelectedTab, "txtOutFile").Text = Dest(1)
        home.btnComm22.PerformClick()
        Assert.Equal({Dest(1)}, Saved(separates).tSeparateFile.Select(Function(f) f.BackupToFolder))
        ' The delete sends one more WRF, which makes two since the count was taken.
        Assert.Equal(wrf + 2, WrfCount())

        ' The page built again from the settings read back.
        ShowHome().btnBackup.PerformClick()
        _home.btnSetBackup2.PerformClick()
        ' A tab reads the folder followed by the nickname in parentheses.
        Assert.Equal({Dest(1) & " (メイン)"}, _home.TabBackupTo.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.Empty(Errors)
    End Sub

    <Fact>
    Public Sub SourcesWithAFolderMethodAndScheduleAreSavedAndReadBack()
        WriteProfile(1, 2)
        ' The tree has files at three depths, and d is a separate branch that gets excluded.
        Dim src As String = Path.Combine(_dir, "src")
        Directory.CreateDirectory(Path.Combine(src, "a", "b", "c"))
        Directory.CreateDirectory(Path.Combine(src, "d"))
        File.WriteAllText(Path.Combine(src, "a", "b", "c", "three.txt"), "3")
        File.WriteAllText(Path.Combine(src, "d", "four.txt"), "4")
        File.WriteAllText(Path.Combine(src, "top.txt"), "top")
        Dim home As frmHome = ShowHome()
        home.btnBackup.PerformClick()
        ' Tab 1 holds the sources of the second destination, disk2.
        home.TabBackupFrom.SelectedIndex = 1
        Dim sources As SetBackupFrom.SetBackupFrom = home.TabBackupFrom.SelectedTab.Controls.OfType(Of SetBackupFrom.SetBackupFrom).Single

        ' 任意のフォルダを追加, then its 詳細設定 without the folder d.
        Using ProgramTests.AnswerDialog(Of SetBackupFrom.frmAddFolder)(Sub(dlg)
                                                                            Find(Of TextBox)(dlg, "txtAddFolder").Text = src
                                                                            Find(Of Button)(dlg, "btnAdd").Enabled = True
                                                                            Find(Of Button)(dlg, "btnAdd").PerformClick()
                                                                        End Sub)
            Find(Of Button)(sources, "btnAdd").PerformClick()
        End Using
        ' The added row is found by its backup path, so the fixed rows are skipped.
        Dim row As CommonBackupSetting.CommonBackupSetting = Find(Of Panel)(sources, "PanelMain").Controls.OfType(Of CommonBackupSetting.CommonBackupSetting).Single(Function(r) r.GetBackupPath = src)
        Using ProgramTests.AnswerDialog(Of CommonBackupSetting.frmSelectFolderAndFile)(Sub(dlg)
                                                                                            ' Messages are pumped until the dialog enables
                                                                                            ' itself, and only then is its list changed.
                                                                                            Do Until dlg.Enabled
                                                                                                Application.DoEvents()
                                                                                            Loop
                                                                                            Find(Of ListView)(dlg, "ListViewExclude").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "d").Checked = False
                                                                                            Find(Of Button)(dlg, "btnApply").PerformClick()
                                                                                        End Sub)
            Find(Of Button)(row, "btnSet").PerformClick()
        End Using

        ' Method 日にち指定する: refused until the schedule has a time, Mondays 8:30 every week.
        home.btnComm32.PerformClick()
        Find(Of ComboBox)(row, "cmbBackupMethod").SelectedIndex = 1
        ' A set date method with no time is refused with a warning. Its title is the only dialog
        ' answered so far.
        home.btnComm32.PerformClick()
        Assert.Equal({"AirBack 注意"}, _titles)
        Using ProgramTests.AnswerDialog(Of CommonBackupSetting.frmSchedule)(Sub(dlg)
                                                                                 Find(Of CheckBox)(dlg, "chkEveryWeek").Checked = True
                                                                                 ' Column 8, row 1 and "30" give Monday 08:30. Every
                                                                                 ' week makes SchduleMode 31.
                                                                                 Find(Of DataGridView)(dlg, "dgvDay")(8, 1).Value = "30"
                                                                                 Find(Of Button)(dlg, "btnOK").PerformClick()
                                                                             End Sub)
            Find(Of Button)(row, "btnSchedule").PerformClick()
        End Using
        ' With a time set, the method page is accepted. The generation is then set on the same row
        ' control.
        home.btnComm32.PerformClick()
        Find(Of NumericUpDown)(row, "numUpDwGeneration").Value = 4
        ' Three more clicks finish the pages and save.
        For page As Integer = 3 To 5
            home.btnComm32.PerformClick()
        Next

        Dim separates() As typSeparateSettings = Nothing
        Dim main As typSettingMain = Saved(separates)
        ' separates(1) belongs to disk2. Single requires exactly one folder row there.
        Dim folder As typSetting = separates(1).tSetting.Single(Function(t) t.BackupKind = enmBackupKind.FolderAtc)
        Assert.Equal({src}, folder.BackupObject)
        ' Only d stays excluded, because it was the one entry unchecked in the dialog.
        Assert.Equal({"d"}, folder.RejectFolder)
        Assert.True(folder.IsDoAct)
        Assert.Equal(1, folder.BackupKindFolder)
        Assert.Equal(31, folder.SchduleMode)
        Assert.Equal({"08:30"}, folder.DayOfWeek(1))
        Assert.Equal(4, folder.SaveGeneration)
        Assert.Equal(1, separates(1).SepareteUpdate)
        ' disk1 still has only its six fixed sources.
        Assert.Equal(6, separates(0).tSetting.Count)
        ' The second destination's RI folder, in lower case, is added to the excluded folder
        ' names.
        Assert.Contains(Path.Combine(Dest(2), "RI").ToLower, main.RejectFolderName)
        ' The changed settings file is written to the medium as well.
        Assert.True(File.Exists(Path.Combine(Dest(2), "RI", Environment.UserName, separates(1).FileName)))

        ' The page opened again, and after a restart.
        For restart As Integer = 0 To 1
            If restart = 1 Then home = ShowHome()
            home.btnBackup.PerformClick()
            home.TabBackupFrom.SelectedIndex = 1
            ' Row 6 is the added folder, right after the six fixed rows.
            Dim back As typSetting = home.TabBackupFrom.SelectedTab.Controls.OfType(Of SetBackupFrom.SetBackupFrom).Single.GetData.tSetting(6)
            Assert.Equal({src}, back.BackupObject)
            Assert.Equal({"d"}, back.RejectFolder)
            Assert.Equal({"08:30"}, back.DayOfWeek(1))
            Assert.Equal(4, back.SaveGeneration)
        Next
        Assert.Empty(Errors)
    End Sub

    <Fact>
    Public Sub OptionsAreWrittenToTheSettingsTheIniAndTheRegistryAndShownAgain()
        WriteProfile(1, 2)
        Dim home As frmHome = ShowHome()
        ' The ini sits in the settings folder and is named after the running executable.
        Dim ini As String = Path.Combine(_setPath, Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
        Dim wrf As Integer = WrfCount()

        ' 共通設定: hidden files kept, one generation a day, FAT time stamps, *.bak excluded (a blank entry is not).
        home.btnOption.PerformClick()
        home.chkBoxRejectHide.Checked = False
        home.rdbGeneration1.Checked = True
        home.chkBoxTimeStampFAT.Checked = True
        ' Entries are stored in lower case, and the blank entry is dropped, so only *.bak remains.
        For Each ext As String In {"*.BAK", "  "}
            home.txtAddExt.Text = ext
            home.btnAddExt.PerformClick()
        Next
        home.btnPanel5OK.PerformClick()
        Dim separates() As typSeparateSettings = Nothing
        Dim main As typSettingMain = Saved(separates)
        Assert.False(main.IsRejectHideFile)
        Assert.True(main.IsOneGeneration)
        Assert.Equal({"*.bak"}, main.RejectExtName)
        ' The FAT time stamp option reaches every row of every destination.
        Assert.True(separates.All(Function(s) s.tSetting.All(Function(t) t.TimeStampFAT)))
        ' The medium copy of disk2 gets the same exclusions.
        Assert.Equal({"*.bak"}, OnMedium(2).RejectExtName)
        Assert.Equal(modAirBack._TmpPath, modCommon.ReadStringFromIni(ini, "Folder", "Temp"))

        ' セキュリティ設定: the password set, then changed, kept as an MD5 in HKCU; the first icon chosen.
        home.btnSetCommon2.PerformClick()
        ' The key is opened anew each time: Mono drops a key's handle for every holder when the program closes it.
        Const PW_KEY As String = "Software\RI\RX77C-110"
        ' The current value is saved and blanked so the first change starts from no password.
        ' Finally either restores the value or deletes it.
        Dim oldPw As Object = Registry.CurrentUser.CreateSubKey(PW_KEY).GetValue("PW")
        Registry.CurrentUser.CreateSubKey(PW_KEY).SetValue("PW", "")
        Try
            ' First the password goes from empty to 最初, then from 最初 to next. After each change
            ' the key must hold CalcMD5 of the new password.
            For Each pw As String() In {New String() {"", "最初"}, New String() {"最初", "next"}}
                home.txtOldPassword.Text = pw(0)
                home.txtNewPassword.Text = pw(1)
                home.txtNewPasswordR.Text = pw(1)
                home.btnPanel6OK.PerformClick()
                Assert.Equal(CalcMD5(pw(1)), Registry.CurrentUser.OpenSubKey(PW_KEY).GetValue("PW"))
            Next
        Finally
            If oldPw Is Nothing Then Registry.CurrentUser.CreateSubKey(PW_KEY).DeleteValue("PW", False) Else Registry.CurrentUser.CreateSubKey(PW_KEY).SetValue("PW", oldPw)
        End Try
        ' Choosing the first icon sets the file extension to .abk, both in the profile and on the
        ' medium.
        home.ListViewIcon.Items(0).Selected = True
        home.btnPanel6Apply.PerformClick()
        Assert.Equal(".abk", Saved(separates).RelationExt)
        Assert.Equal(".abk", OnMedium(1).RelationExt)

        ' パフォーマンス設定: log level 3 into another folder kept 45 days, slow speed, no auto-completer.
        home.btnSetCommon3.PerformClick()
        Dim logPath As String = Path.Combine(_dir, "log2")
        Directory.CreateDirectory(logPath)
        ' Log level 3, speed 1 and auto-completer 0 must come back on every row and in the ini.
        home.TrackBarLv.Value = 3
        home.txtSaveLogPath.Text = logPath
        home.nudSaveInterval.Value = 45
        home.TrackBarSpeed.Value = 1
        home.TrackBarAutoCompleter.Value = 0
        home.btnPanel7OK.PerformClick()
        main = Saved(separates)
        Assert.Equal(logPath, main.LogPath)
        Assert.Equal(45, main.SaveLogInterval)
        Assert.True(separates.All(Function(s) s.tSetting.All(Function(t) t.BackupSpeed = 1 AndAlso t.AutoCompleter = 0)))
        Assert.Equal(logPath, modCommon.ReadStringFromIni(ini, "Folder", "Log"))
        Assert.Equal(3, modCommon.ReadIntegerFromIni(ini, "Logging", "Level"))
        ' The three saves since the count was taken sent two WRF in all.
        Assert.Equal(wrf + 2, WrfCount())

        ' After a restart, with the ini's log folder and level, the pages show what was saved.
        modAirBack._LogLv = modCommon.ReadIntegerFromIni(ini, "Logging", "Level")
        modAirBack._LogPath = modCommon.ReadStringFromIni(ini, "Folder", "Log")
        home = ShowHome()
        home.btnOption.PerformClick()
        Assert.False(home.chkBoxRejectHide.Checked)
        Assert.True(home.rdbGeneration1.Checked)
        Assert.True(home.chkBoxTimeStampFAT.Checked)
        Assert.Equal({"*.bak"}, home.ListBoxExt.Items.Cast(Of String))
        home.btnSetCommon3.PerformClick()
        ' The four values are compared as one array, so a mismatch shows them all at once.
        Assert.Equal({3, 45, 1, 0}, {home.TrackBarLv.Value, CInt(home.nudSaveInterval.Value), home.TrackBarSpeed.Value, home.TrackBarAutoCompleter.Value})
        Assert.Equal(logPath, home.txtSaveLogPath.Text)
        Assert.Empty(Errors)
    End Sub
End Class
