Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports Xunit
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AirBackPersonal

''' <summary>
''' Jobs of the program through its own code: start-up, ini files, media check, restore.
''' Each test gets its own profile: ApplicationData and the temp folder point into a temp folder.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own Guid-named folder, so repeated or parallel runs do not share
    ''' files.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "abprog_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The old value is remembered so that Dispose can restore it after the constructor points the
    ''' variable into _dir.
    ''' </summary>
    Private ReadOnly _oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Public Sub New()
        Directory.CreateDirectory(_dir)
        ' Mono resolves ApplicationData from XDG_CONFIG_HOME, so the code under test keeps its
        ' profile under _dir/config.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_dir, "config"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _oldConfig)
        ' The recursive delete removes everything the tests and the started program wrote under
        ' _dir.
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>Closes the first form of type T that shows, after running answer on it.</summary>
    Friend Shared Function AnswerDialog(Of T As Form)(ByVal answer As Action(Of T)) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   ' Until a form of type T is both open and visible, each tick
                                   ' just returns and the timer keeps polling every 100 ms.
                                   If dlg Is Nothing OrElse Not dlg.Visible Then Return
                                   ' The timer is stopped before answer runs, so only the first
                                   ' dialog found is handled and a slow answer is not re-entered
                                   ' on the next tick.
                                   timer.Stop()
                                   Try
                                       answer(dlg)
                                   Finally
                                       ' answer may close the dialog itself, so Close is called
                                       ' only if the dialog is still visible. Because this is in
                                       ' Finally, it also runs when answer throws.
                                       If dlg.Visible Then dlg.Close()
                                   End Try
                               End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub StartCreatesTheWorkingIniAndFoldersAndOpensTheWizard()
        ' The program is started as a separate Mono process, from the folder of the assembly that
        ' holds frmStartup.
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(frmStartup).Assembly.Location), "AirBackPersonal.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False}
        info.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(_dir, "config")
        info.EnvironmentVariables("TMPDIR") = Path.Combine(_dir, "tmp")
        ' The child gets its own config and temp folders under _dir. MONO_IOMAP=all lets Mono map
        ' the program's backslash paths and case-insensitive file names.
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Directory.CreateDirectory(Path.Combine(_dir, "tmp"))
        Dim profile As String = Path.Combine(_dir, "config", "RI", "AirBackPersonal")
        Dim ini As String = Path.Combine(profile, "AirBackPersonal.ini")
        ' The operation log file is named op_ plus today's date as yyyyMMdd under tmp/RI/log, so
        ' the test builds the same name.
        Dim opLog As String = Path.Combine(_dir, "tmp", "RI", "log", "op_" & Now.ToString("yyyyMMdd") & ".log")
        Using p As Process = Process.Start(info)
            Try
                Dim deadline As Date = Now.AddSeconds(40)
                ' AndAlso binds tighter than OrElse, so the log is read only once it exists. The
                ' loop ends when the marker text appears or after 40 seconds, whichever comes
                ' first.
                Do Until File.Exists(opLog) AndAlso File.ReadAllText(opLog).Contains("初回") OrElse Now > deadline
                    Threading.Thread.Sleep(200)
                Loop
            Finally
                ' The program keeps running with its window open, so it is killed in Finally
                ' whether or not the marker appeared.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.True(File.Exists(ini))
        Assert.True(Directory.Exists(Path.Combine(profile, "STATUS")))
        ' Backslashes in the stored value are turned into slashes before comparing it with the
        ' Unix-style path.
        Assert.Equal(profile, modCommon.ReadStringFromIni(ini, "Folder", "Set").Replace("\", "/"))
        Assert.Equal(Path.Combine(_dir, "tmp", "RI", "log"), modCommon.ReadStringFromIni(ini, "Folder", "Log").Replace("\", "/"))
        Assert.True(Directory.Exists(Path.Combine(_dir, "tmp", "RI", "AirBack", "temp")))
        Assert.Equal(60001, modCommon.ReadIntegerFromIni(ini, "TCP/IP", "PortUiToAgent"))
        ' No settings: the first-time wizard opened (it logs its start).
        Assert.Contains("初回", File.ReadAllText(opLog))

        ' Without the ini in the program folder the start fails before its log exists, and says so.
        Dim bin As String = Path.Combine(_dir, "bin")
        Directory.CreateDirectory(bin)
        ' Copies every file of the program folder except the ini into a fresh bin folder, so the
        ' second run starts without it.
        For Each f As String In Directory.GetFiles(Path.GetDirectoryName(exe))
            If Path.GetFileName(f) <> "AirBackPersonal.ini" Then File.Copy(f, Path.Combine(bin, Path.GetFileName(f)))
        Next
        info.Arguments = """" & Path.Combine(bin, "AirBackPersonal.exe") & """"
        ' A fresh config folder keeps the second run from reusing the profile that the first run
        ' created.
        info.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(_dir, "config2")
        info.RedirectStandardOutput = True
        Dim status As String = Path.Combine(_dir, "config2", "RI", "AirBackPersonal", "STATUS")
        Using p As Process = Process.Start(info)
            Dim deadline As Date = Now.AddSeconds(40)
            ' The STATUS folder appearing shows the run reached profile creation. The extra 3
            ' seconds give it time to hit the missing ini and write its output before it is
            ' killed.
            Do Until Directory.Exists(status) OrElse Now > deadline
                Threading.Thread.Sleep(200)
            Loop
            Threading.Thread.Sleep(3000)
            p.Kill()
            Assert.True(Directory.Exists(status))
            ' ReadToEnd returns after Kill because the redirected stream ends when the process
            ' exits.
            Assert.DoesNotContain("NullReferenceException", p.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub IniValuesAreWrittenAndReadBackWithTheirDefaults()
        Dim ini As String = Path.Combine(_dir, "a.ini")
        ' When the file itself is missing, the reads give "" and 0 even though defaults are
        ' passed. The reads further down return their defaults only once the file exists but the
        ' key does not.
        Assert.Equal("", modCommon.ReadStringFromIni(ini, "Folder", "Log", "x"))
        Assert.Equal(0, modCommon.ReadIntegerFromIni(ini, "Network", "Timeout", 5000))

        Assert.True(modCommon.WriteToIni(ini, "Folder", "Log", "/tmp/ログ"))
        ' The value is written wrapped in double quotes; the read two lines below returns it
        ' without them.
        Assert.True(modCommon.WriteToIni(ini, "Download", "manual", """http://127.0.0.1/m.html"""))
        ' Section and key names match regardless of case: the value was written as Folder/Log and
        ' is read as folder/log, and the same holds for DownLoad.
        Assert.Equal("/tmp/ログ", modCommon.ReadStringFromIni(ini, "folder", "log"))
        Assert.Equal("http://127.0.0.1/m.html", modCommon.ReadStringFromIni(ini, "DownLoad", "manual"))
        Assert.Equal("def", modCommon.ReadStringFromIni(ini, "Folder", "Set", "def"))
        Assert.Equal(5000, modCommon.ReadIntegerFromIni(ini, "Network", "Timeout", 5000))
        ' Once the text 3000 is written, the integer read returns it instead of the default 5000.
        modCommon.WriteToIni(ini, "Network", "Timeout", "3000")
        Assert.Equal(3000, modCommon.ReadIntegerFromIni(ini, "Network", "Timeout", 5000))
    End Sub

    ''' <summary>One destination with encryption, written locally and on the medium.</summary>
    Private Function WriteSettings(ByVal dest As String, ByVal setPath As String) As typSettingMain
        Dim main As New typSettingMain
        main.Initialize()
        Dim file As New typSeparateFile
        file.Initialize()
        file.BackupToFolder = dest
        file.IsEncryption = True
        ' The passphrase is kept in the form DoEncryptPassphrase returns. The checks below compare
        ' it against the plain text.
        file.PassPhrase = DoEncryptPassphrase("ひみつ|pass")
        file.FileName = "0000ABCD_20261215120000.cfg"
        main.AddSeparateFile(file)
        Dim separate As New typSeparateSettings
        separate.Initialize()
        ' The individual setting is tied to the destination by sharing the same file name.
        separate.FileName = file.FileName
        separate.SepareteUpdate = 1
        Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(setPath, _dir)
        Dim msg As String = ""
        Assert.True(rw.WriteMediaSettings(0, main, {separate}, "RI", Environment.UserName, False, msg))
        rw.Write(setPath, True, main, {separate}, -1)
        Return main
    End Function

    <Fact>
    Public Sub MediumWrittenBySettingsIsMineUntilItsUpdateCountChanges()
        Dim dest As String = Path.Combine(_dir, "dest")
        Dim setPath As String = Path.Combine(_dir, "set")
        Directory.CreateDirectory(dest)
        Directory.CreateDirectory(setPath)
        WriteSettings(dest, setPath)

        ' With the local settings and the medium copy written together, CheckMedia reports MINE.
        Using check As New clsCheckMedia
            check.SetttingPath = setPath
            check.MediaPath = dest
            ' CheckMedia fills passMedia with the passphrase read from the medium, still in its
            ' stored form.
            Dim passMedia As String = ""
            Assert.Equal(clsCheckMedia.enmCheckMedia.MINE, check.CheckMedia(passMedia))
            ' The passphrase on the medium is checked in its stored form.
            Assert.True(ChallengePassphrase(passMedia, "ひみつ|pass"))
            Assert.True(check.CheckChallengcode("ひみつ|pass"))
            ' The whole plain text is required; a leading part of it does not pass.
            Assert.False(check.CheckChallengcode("ひみつ"))
        End Using

        ' The medium's copy is updated from elsewhere: it is another user's now.
        Dim mediumFile As String = Path.Combine(dest, "RI", Environment.UserName, "0000ABCD_20261215120000.cfg")
        Dim lines() As String = File.ReadAllLines(mediumFile)
        ' The first line of the medium file is pipe-separated. Field 3 is set from 1, the
        ' SepareteUpdate written above, to 2, so the medium no longer matches the local settings.
        Dim rec() As String = lines(0).Split("|"c)
        rec(3) = "2"
        lines(0) = String.Join("|", rec)
        File.WriteAllLines(mediumFile, lines)
        Using check As New clsCheckMedia
            check.SetttingPath = setPath
            check.MediaPath = dest
            ' After that single field changes, the same check now reports OTHER.
            Assert.Equal(clsCheckMedia.enmCheckMedia.OTHER, check.CheckMedia())
        End Using
    End Sub

    <Fact>
    Public Sub RestoreCopiesTheBackedUpFileAndCountsIt()
        ' The backed-up file sits in the destination's RI/BACKUP tree. The target's sub folder
        ' does not exist yet, so the restore has to create it.
        Dim backup As String = Path.Combine(_dir, "dest", "RI", "BACKUP", "5", "00")
        Dim target As String = Path.Combine(_dir, "restored", "sub")
        Directory.CreateDirectory(backup)
        IO.File.WriteAllText(Path.Combine(backup, "a.txt"), "hello")
        Dim logPath As String = Path.Combine(_dir, "log")
        Directory.CreateDirectory(logPath)
        ' The restore writes through the module's log path and access log, so both are pointed at
        ' the test's log folder first.
        modAirBack._LogPath = logPath
        modAirBack._AccessLog = New AccessLog.AccessLog(logPath)
        ' This is the program's STATUS folder under ApplicationData, which the constructor
        ' redirected into _dir. It must exist, and no .restore file may be left in it afterwards.
        Dim status As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                            "RI", Path.GetFileNameWithoutExtension(Application.ExecutablePath), "STATUS")
        Directory.CreateDirectory(status)

        Dim dest As New typSeparateFile
        dest.Initialize()
        dest.BackupToFolder = Path.Combine(_dir, "dest")
        ' A single pipe-separated entry, tagged DT, naming the backup file as source and
        ' target/a.txt as destination; the other fields are passed as given.
        Dim list As New List(Of String) From {"DT|1|" & Path.Combine(backup, "a.txt") & "|" & Path.Combine(target, "a.txt") & "|0"}
        Dim result As String = ""
        ' DoAction needs an owner form, so a shown host is used. The modal dlgResult it opens is
        ' answered by AnswerDialog, which records its control texts and closes it so DoAction can
        ' return.
        Using host As New Form, rod As New RestoreOrDelete
            host.Show()
            Using AnswerDialog(Of dlgResult)(Sub(dlg) result = String.Join(" ", dlg.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                Assert.True(rod.DoAction(RestoreOrDelete.enmActModeUI.Restore, list, host, dest, False, False, 1, 0))
            End Using
        End Using
        Assert.Equal("hello", IO.File.ReadAllText(Path.Combine(target, "a.txt")))
        Assert.Empty(Directory.GetFiles(status, "*.restore"))
        ' The daily rt_ status file keeps one section per destination folder. After this single
        ' restored file, its DT key reads 1,0.
        Assert.Equal("1,0", modCommon.ReadStringFromIni(Path.Combine(logPath, "rt_" & Now.ToString("yyyyMMdd") & ".status"), dest.BackupToFolder, "DT"))
    End Sub
End Class
