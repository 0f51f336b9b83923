Imports System.Collections.Concurrent
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports AccessLog.AccessLog
Imports CommonVB.CommonFunc
Imports CommunicateAgent
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports Xunit

''' <summary>
''' The agent stand-in (build/AirBackAgent.exe) started as frmStartup.KickAgent starts it, on a profile of
''' its own: under Mono, Environment.GetFolderPath(ApplicationData) is $XDG_CONFIG_HOME.
''' </summary>
Public Class AgentTests
  Implements IDisposable

  ''' <summary>
  ''' Reads one key of one INI section into the buffer, falling back to the given default, and
  ''' returns the count of characters copied.
  ''' </summary>
  Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

  ''' <summary>
  ''' Everything the test and the agent write lives under this unique folder, which Dispose deletes
  ''' after the processes are killed.
  ''' </summary>
  Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "AgentTests_" & Guid.NewGuid.ToString("N"))
  Private ReadOnly _profile As String = Path.Combine(_root, "profile")
  ''' <summary>
  ''' The constructor writes AirBackPersonal.ini here, pointing the Set and Log folders and both TCP
  ''' ports at this test's own folders and ports.
  ''' </summary>
  Private ReadOnly _dataFolder As String = Path.Combine(_profile, "RI", "AirBackPersonal")
  Private ReadOnly _set As String = Path.Combine(_root, "set")
  Private ReadOnly _log As String = Path.Combine(_root, "log")
  Private ReadOnly _source As String = Path.Combine(_root, "source")
  ''' <summary>Inside the source, so that only RejectFolderName keeps the backup out of itself.</summary>
  Private ReadOnly _dest As String = Path.Combine(_source, "backup")
  ''' <summary>
  ''' There is one port per direction: the UI sends commands to the agent on the first, and
  ''' FromAgent listens on the second for the agent's messages.
  ''' </summary>
  Private ReadOnly _portUiToAgent As Integer = CommunicateAgentTests.FreePort()
  Private ReadOnly _portAgentToUi As Integer = CommunicateAgentTests.FreePort()
  ''' <summary>The process KickAgent's Process.Start gives, and the agent found by name.</summary>
  Private _launched, _agent As Process

  ''' <summary>
  ''' The source tree has three ordinary files at three depths plus a lock-style name, a .TMP file
  ''' and a dot file, which the first test expects to be left out of the copy.
  ''' </summary>
  Public Sub New()
    Directory.CreateDirectory(_dataFolder)
    File.WriteAllText(Path.Combine(_dataFolder, "AirBackPersonal.ini"),
                      "[Folder]" & vbLf & "Set=" & _set & vbLf & "Log=" & _log & vbLf &
                      "[TCP/IP]" & vbLf & "HostName=localhost" & vbLf & "PortUiToAgent=" & _portUiToAgent & vbLf & "PortAgentToUi=" & _portAgentToUi & vbLf)
    Directory.CreateDirectory(Path.Combine(_source, "sub", "deep"))
    Directory.CreateDirectory(_dest)
    File.WriteAllText(Path.Combine(_source, "a.txt"), "a")
    File.SetLastWriteTime(Path.Combine(_source, "a.txt"), New Date(2020, 1, 2, 3, 4, 6))
    File.WriteAllText(Path.Combine(_source, "sub", "b.txt"), "b")
    File.WriteAllText(Path.Combine(_source, "sub", "deep", "c.txt"), "c")
    File.WriteAllText(Path.Combine(_source, "~$a.docx"), "lock")
    File.WriteAllText(Path.Combine(_source, "old.TMP"), "tmp")
    File.WriteAllText(Path.Combine(_source, "sub", ".hidden"), "hidden")
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Kill errors are swallowed because a process may already have exited, and _agent is Nothing
    ' after the FIN test.
    For Each p As Process In {_launched, _agent}
      Try
        If p IsNot Nothing Then p.Kill()
      Catch ex As Exception
      End Try
    Next
    Directory.Delete(_root, True)
  End Sub

  ''' <summary>One destination with one folder source, as the program's settings pages save them.</summary>
  Private Sub WriteSettings(ByVal dest As String, Optional ByVal onDay As Date = Nothing, Optional ByVal programs() As String = Nothing)
    Dim main As New typSettingMain
    main.Initialize()
    Dim destination As New typSeparateFile
    destination.Initialize()
    destination.BackupToFolder = dest
    destination.FileName = "dest.cfg"
    main.AddSeparateFile(destination)
    main.AddRejectFolder(Path.Combine(dest, "RI"))
    Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(_set, _log)
    rw.AddExtName(main)
    Dim separates(0) As typSeparateSettings
    separates(0).Initialize()
    ' The separate settings are tied to the destination only by this matching file name, dest.cfg.
    separates(0).FileName = destination.FileName
    Dim folder As New typSetting
    folder.Initialize(enmBackupKind.FolderAtc)
    folder.IsDoAct = True
    folder.BackupObject.Add(_source)
    ' One older generation is kept: runs fill 00, then 01, and no 02 appears.
    folder.SaveGeneration = 1
    folder.BackupKindFolder = 2     'すぐに: no run of its own while the test lasts
    ' A Date never set equals Nothing (0001-01-01 00:00), so callers that pass no day keep the
    ' immediate mode set above.
    If onDay <> Nothing Then
      ' 日にち指定する: every week of the month, on that weekday at that time.
      folder.BackupKindFolder = 1
      folder.SchduleMode = 31
      ' DayOfWeek is indexed by the weekday's enum value (Sunday = 0); a day at 00:30 adds "00:30"
      ' to that weekday's list.
      folder.DayOfWeek(onDay.DayOfWeek).Add(onDay.ToString("HH:mm"))
    End If
    separates(0).tSetting.Add(folder)
    ' Mail and browser program keys in their slots (FF the browser here).
    For Each key As String In If(programs, New String() {})
      ' FF takes the browser slot, and every other key, here TB and OL, goes into the one mailer
      ' setting, whose BackupObject then lists both.
      Dim slot As Integer = If(key = "FF", enmBackupKind.Browser, enmBackupKind.Mailer)
      Dim program As typSetting = separates(0).tSetting(slot)
      program.IsDoAct = True
      program.BackupObject.Add(key)
      ' Storing the changed setting back into its slot makes the change reach the list even if
      ' typSetting is a value type.
      separates(0).tSetting(slot) = program
    Next
    rw.Write(_set, True, main, separates, -1)
  End Sub

  ''' <summary>Starts the agent as KickAgent does; the program then finds it by name, as it must be found.</summary>
  Private Sub StartAgent(ByVal arguments As String)
    ' The ids of agents already running are noted first, so the new agent is whichever
    ' AirBackAgent process appears that was not among them.
    Dim before As List(Of Integer) = Process.GetProcessesByName("AirBackAgent").Select(Function(p) p.Id).ToList
    Dim info As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AirBackAgent.exe"), arguments)
    info.UseShellExecute = False
    info.CreateNoWindow = True
    ' The agent's profile and its Mono registry both point into _root, so the mail and browser
    ' test can plant registry keys and profiles for this agent alone.
    info.EnvironmentVariables("XDG_CONFIG_HOME") = _profile
    info.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(_root, "registry")
    _launched = Process.Start(info)
    Dim started() As Process = Nothing
    WaitFor(Function()
              started = Process.GetProcessesByName("AirBackAgent").Where(Function(p) Not before.Contains(p.Id)).ToArray
              Return started.Length > 0
            End Function)
    _agent = started.Single
    ' GO is acknowledged and ignored: the agent listens (within about 0.2 s here; the program waits 1 s).
    WaitFor(Function() SendToAgent(ToAgent.enmSendMsg.GO, "0000"))
  End Sub

  Private Function SendToAgent(ByVal command As ToAgent.enmSendMsg, Optional ByVal param As String = "") As Boolean
    Return New ToAgent().SendMsgToAgent(command, "localhost", _portUiToAgent, param, False)
  End Function

  ''' <summary>The day's bk_ status value of the destination, as UserStatusMonitor reads it.</summary>
  Private Function Status(ByVal key As String) As String
    Dim value As New StringBuilder(1024)
    ' The section is the destination path and the key the kind (LN, TB, FF); a missing file or key
    ' gives "", which the scheduled test waits to see change.
    GetPrivateProfileString(_dest, key, "", value, value.Capacity, Path.Combine(_log, "bk_" & Now.ToString("yyyyMMdd") & ".status"))
    Return value.ToString
  End Function

  ''' <summary>
  ''' Polls every 100 ms for about 10 s; the final Assert calls the condition once more, so a
  ''' timeout fails the test, and a condition with side effects, such as the one in StartAgent that
  ''' refills started, runs again.
  ''' </summary>
  Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
    Dim watch As Stopwatch = Stopwatch.StartNew
    Do Until condition() OrElse watch.ElapsedMilliseconds > 10000
      Thread.Sleep(100)
    Loop
    Assert.True(condition())
  End Sub

  <Fact> Public Sub BackUpNowCopiesTheFolderIntoGeneration00AndMovesItUpOnTheNextRun()
    WriteSettings(_dest)
    StartAgent("edition=rx77c_110")
    Assert.True(SendToAgent(ToAgent.enmSendMsg.BAO))
    ' The test expects the first field to be 3 here, then 6 and 9 after the next two runs, one
    ' step of three for each run over the three-file folder.
    WaitFor(Function() Status("LN").StartsWith("3,0,"))

    ' Where the restore page (frmHome.DispNodes) looks for the folder.
    Dim base As New StringBuilder(512)
    ' RX77GetTargetBase fills base with a prefix to which the two-digit generation, 00 or 01, is
    ' appended directly as text.
    Assert.True(RX77GetTargetBase(enmRX77SourceType.LD, _dest, base))
    ' The source path loses its colon and leading slashes, e.g. C:\src becomes C\src, so
    ' Path.Combine appends it below the generation folder instead of taking it as a rooted path
    ' that would replace the base.
    Dim copyOf As Func(Of String, String) = Function(gen) Path.Combine(base.ToString & gen, _source.Replace(":", "").TrimStart("\"c, "/"c))
    Assert.Equal("c", File.ReadAllText(Path.Combine(copyOf("00"), "sub", "deep", "c.txt")))
    Assert.Equal(New Date(2020, 1, 2, 3, 4, 6), File.GetLastWriteTime(Path.Combine(copyOf("00"), "a.txt")))
    ' Excluded: the patterns of RejectExtName, hidden files, and the destination's RI folder.
    Assert.Equal({"a.txt"}, Directory.GetFiles(copyOf("00")).Select(Function(f) Path.GetFileName(f)).ToArray)
    Assert.Equal({"b.txt"}, Directory.GetFiles(Path.Combine(copyOf("00"), "sub")).Select(Function(f) Path.GetFileName(f)).ToArray)
    ' The copied backup folder exists but holds no subfolders, because the destination's RI folder
    ' is rejected.
    Assert.Empty(Directory.GetDirectories(Path.Combine(copyOf("00"), "backup")))

    ' The log as frmDispLog reads it for the row 任意のフォルダ.
    Dim records() As typLogRecordVar = Nothing
    Dim last As Long
    Assert.True(New AccessLog.AccessLog(_log).ReadLogVarReverse(enmLogKind.BACKUP, Now.ToString("yyyyMMdd"), 500, 0, last, records, "LN"))
    Assert.Equal(3, records.Length)
    Assert.All(records, Sub(r)
                          Assert.Equal("LD", r.BackupKind)
                          Assert.Equal(_dest, r.BackupToFolder)
                          Assert.Equal("0000", r.ErrorCode)
                        End Sub)
    Assert.Contains(records, Function(r) r.SrcFileName = Path.Combine(_source, "sub", "deep", "c.txt") AndAlso r.BackupFileName = "c.txt")
    Assert.Empty(Directory.GetFiles(Path.Combine(_dataFolder, "STATUS")))

    File.WriteAllText(Path.Combine(_source, "a.txt"), "a2")
    Assert.True(SendToAgent(ToAgent.enmSendMsg.BAO))
    WaitFor(Function() Status("LN").StartsWith("6,0,"))
    Assert.Equal("a2", File.ReadAllText(Path.Combine(copyOf("00"), "a.txt")))
    Assert.Equal("a", File.ReadAllText(Path.Combine(copyOf("01"), "a.txt")))

    ' SaveGeneration 1 keeps one older generation.
    Assert.True(SendToAgent(ToAgent.enmSendMsg.BAO))
    WaitFor(Function() Status("LN").StartsWith("9,0,"))
    Assert.Equal("a2", File.ReadAllText(Path.Combine(copyOf("01"), "a.txt")))
    ' After the third run only 00 and 01 exist, 01 now holding the second run's content, so the
    ' oldest copy was dropped rather than a generation added.
    Assert.False(Directory.Exists(base.ToString & "02"))
  End Sub

  <Fact> Public Sub BackUpNowCopiesTheDataFolderOfEachMailAndBrowserProgramFound()
    ' Thunderbird and Firefox look installed: their keys in the agent's own Mono registry. Outlook does not.
    Directory.CreateDirectory(Path.Combine(_root, "registry", "LocalMachine", "software", "clients", "mail", "mozilla thunderbird"))
    Directory.CreateDirectory(Path.Combine(_root, "registry", "LocalMachine", "software", "clients", "startmenuinternet", "firefox.exe"))
    Directory.CreateDirectory(Path.Combine(_profile, "Thunderbird", "Profiles", "x.default", "Mail"))
    File.WriteAllText(Path.Combine(_profile, "Thunderbird", "Profiles", "x.default", "Mail", "Inbox"), "mail")
    Directory.CreateDirectory(Path.Combine(_profile, "Mozilla", "Firefox", "Profiles", "y.default"))
    File.WriteAllText(Path.Combine(_profile, "Mozilla", "Firefox", "Profiles", "y.default", "places.sqlite"), "bookmarks")
    WriteSettings(_dest, programs:={"TB", "OL", "FF"})
    StartAgent("edition=rx77c_110")
    Assert.True(SendToAgent(ToAgent.enmSendMsg.BAO))
    ' Each program's folder holds one file, so each status is expected to start with 1,0.
    WaitFor(Function() Status("TB").StartsWith("1,0,") AndAlso Status("FF").StartsWith("1,0,"))

    ' Where the restore page (frmHome.MakeListOfRestore2) takes each program's generation from.
    Dim copyOf As Func(Of enmRX77SourceType, String, String) = Function(kind, name)
                                                                  Dim base As New StringBuilder(512)
                                                                  Assert.True(RX77GetTargetBase(kind, _dest, base))
                                                                  ' The copy keeps the Profiles folder right below the
                                                                  ' generation folder 00.
                                                                  Return File.ReadAllText(Path.Combine(base.ToString & "00", "Profiles", name))
                                                                End Function
    Assert.Equal("mail", copyOf(enmRX77SourceType.TB, Path.Combine("x.default", "Mail", "Inbox")))
    Assert.Equal("bookmarks", copyOf(enmRX77SourceType.FF, Path.Combine("y.default", "places.sqlite")))
    ' Outlook is set to be backed up but has no registry key, so its own day log holds the
    ' not-found message.
    Assert.Contains("Outlook が見つかりません。", File.ReadAllText(Path.Combine(_log, "bk_OL_" & Now.ToString("yyyyMMdd") & ".log")))
  End Sub

  <Fact> Public Sub SettingsReadAgainOnWrfSendAnUnreachableDestinationToKickErrorOccur()
    Dim received As New BlockingCollection(Of String)
    ' FromAgent listens on the agent-to-UI port, and its KickErrorOccur texts go into a
    ' BlockingCollection so that the test thread can wait for them.
    Dim ui As New FromAgent()
    AddHandler ui.KickErrorOccur, Sub(errorContent) received.Add(errorContent)
    Assert.True(ui.StartServer("localhost", _portAgentToUi))
    ' The agent starts with a reachable destination; the settings are then rewritten to a folder
    ' that does not exist, and WRF makes the agent read them again before BAO.
    WriteSettings(_dest)
    StartAgent("edition=rx77c_110")

    Dim missing As String = Path.Combine(_root, "unplugged")
    WriteSettings(missing)
    Assert.True(SendToAgent(ToAgent.enmSendMsg.WRF, "0000"))
    Assert.True(SendToAgent(ToAgent.enmSendMsg.BAO))
    Dim content As String = Nothing
    Assert.True(received.TryTake(content, 10000))
    ' The message has three fields split by |: -1, 0, and the text ending with the unreachable
    ' path in brackets.
    Assert.Equal("-1|0|バックアップ先に接続できません。[" & missing & "]", content)
  End Sub

  <Fact> Public Sub StartedWithOneBacksUpAtOnceWithTheNextScheduledRunAndFinEndsTheProcess()
    ' Tomorrow at 00:30 is the next scheduled run, as it is the only time set, and only for
    ' tomorrow's weekday.
    Dim tomorrow As Date = Today.AddDays(1).AddMinutes(30)
    WriteSettings(_dest, tomorrow)
    ' The extra argument 1 makes the agent back up at once, as the status check shows, without any
    ' backup command from the test.
    StartAgent("edition=rx77c_110 1")
    WaitFor(Function() Status("LN") <> "")
    ' The third status field is the next scheduled run, formatted with the invariant culture so
    ' that the date separators stay slashes.
    Assert.Equal("3,0," & tomorrow.ToString("yyyy/MM/dd HH:mm", Globalization.CultureInfo.InvariantCulture), Status("LN"))

    Assert.True(SendToAgent(ToAgent.enmSendMsg.FIN))
    ' As the program waits after FIN (frmHome and frmEasySupport, restarting the agent).
    WaitFor(Function() Not Process.GetProcessesByName("AirBackAgent").Any(Function(p) p.Id = _agent.Id))
    ' The agent has exited, so Dispose has only the launched process left to kill.
    _agent = Nothing
  End Sub

End Class
