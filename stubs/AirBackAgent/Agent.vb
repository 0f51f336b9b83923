' Part of the AirBackAgent stand-in (see AirBackAgent.vb): the agent's state, the program's commands and
' the schedule.
Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports CommonVB.CommonFunc
Imports CommunicateAgent
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Partial Friend Class Agent

    ''' <summary>Hours between runs of a periodic source that has no interval (the interval box's default).</summary>
    Private Const DEFAULT_INTERVAL As Integer = 2
    Private Const TIMER_INTERVAL As Integer = 60000

    Private ReadOnly _dataFolder As String
    Private ReadOnly _ini As String
    Private ReadOnly _hostName As String
    Private ReadOnly _portUiToAgent As Integer
    Private ReadOnly _portAgentToUi As Integer
    Private ReadOnly _timeOut As Integer

    Private ReadOnly _lock As New Object
    Private _main As typSettingMain
    Private _separates() As typSeparateSettings
    Private _logPath As String

    ''' <summary>Backups to run in turn: Nothing backs up every source, a set only the groups it names (GroupOf).</summary>
    Private ReadOnly _requests As New BlockingCollection(Of HashSet(Of String))
    Private ReadOnly _idle As New ManualResetEventSlim(True)
    Private _stopping As Boolean
    ''' <summary>When each group was last backed up, or queued by the schedule.</summary>
    Private ReadOnly _lastRun As New Dictionary(Of String, Date)
    Private _lastTick As Date = Now
    Private _timer As Timer

    Public Sub New(ByVal dataFolder As String, ByVal ini As String)
        _dataFolder = dataFolder
        _ini = ini
        _hostName = ReadIni(ini, "TCP/IP", "HostName", "localhost")
        _portUiToAgent = CInt(ReadIni(ini, "TCP/IP", "PortUiToAgent", "60001"))
        _portAgentToUi = CInt(ReadIni(ini, "TCP/IP", "PortAgentToUi", "60002"))
        _timeOut = CInt(ReadIni(ini, "Network", "Timeout", "5000"))
        LoadSettings()
    End Sub

    ''' <summary>Listens for the program's commands and runs the backups asked for until FIN ends the process.</summary>
    Public Sub Run(ByVal isBackupNow As Boolean)
        Try
            CommunicationAgent.StartLinkListener(_hostName, _portUiToAgent, AddressOf OnCommand)
        Catch ex As SocketException
            Console.Error.WriteLine("AirBackAgent: " & _hostName & ":" & _portUiToAgent & " " & ex.Message)
            Return
        End Try
        If isBackupNow Then _requests.Add(Nothing)
        _timer = New Timer(AddressOf OnTimer, Nothing, TIMER_INTERVAL, TIMER_INTERVAL)
        For Each groups As HashSet(Of String) In _requests.GetConsumingEnumerable
            _idle.Reset()
            Try
                RunBackup(groups)
            Catch ex As Exception
                Console.Error.WriteLine("AirBackAgent: " & ex.Message)
            Finally
                _idle.Set()
            End Try
        Next
    End Sub

    Private Sub OnCommand(ByVal name As String, ByVal param As String)
        Select Case name
            Case ToAgent.enmSendMsg.BAO.ToString
                _requests.Add(Nothing)
            Case ToAgent.enmSendMsg.WRF.ToString
                ' The index in param is only a hint: every setting is read again.
                LoadSettings()
            Case ToAgent.enmSendMsg.FIN.ToString
                ' A running backup stops after its current file.
                _stopping = True
                _idle.Wait(3000)
                DeleteStatusFile()
                Environment.Exit(0)
        End Select
    End Sub

    Private Sub LoadSettings()
        Dim setPath As String = ReadIni(_ini, "Folder", "Set", _dataFolder)
        Dim logPath As String = ReadIni(_ini, "Folder", "Log", Path.Combine(Path.GetTempPath, "RI\log"))
        Dim main As New typSettingMain
        Dim separates() As typSeparateSettings = Nothing
        If Not New ReadWriteSettingFiles.ReadWriteSettingFiles(setPath, logPath).Read(setPath, True, main, separates) Then
            main.Initialize()
            separates = Nothing
        End If
        SyncLock _lock
            _main = main
            _separates = separates
            _logPath = logPath
        End SyncLock
    End Sub

    ''' <summary>
    ''' Once a minute: queues the groups whose periodic or scheduled time has come since the last check.
    ''' </summary>
    Private Sub OnTimer(ByVal state As Object)
        Dim tick As Date = Now
        Dim due As New HashSet(Of String)
        Try
            SyncLock _lock
                If _separates Is Nothing Then Return
                For i As Integer = 0 To Math.Min(_main.tSeparateFile.Count, _separates.Length) - 1
                    Dim dest As String = _main.tSeparateFile(i).BackupToFolder
                    For Each t As typSetting In Sources(_separates(i))
                        Dim kind As enmRX77SourceType = SourceType(t)
                        If kind <> enmRX77SourceType.None AndAlso NextRun(t, LastRun(dest, kind), _lastTick) <= tick Then due.Add(GroupOf(dest, kind))
                    Next
                Next
                For Each group As String In due
                    _lastRun(group) = tick
                Next
            End SyncLock
        Catch ex As Exception
            ' A fault here must not end the process, as an exception on a timer thread would.
            Console.Error.WriteLine("AirBackAgent: " & ex.Message)
        End Try
        _lastTick = tick
        If due.Count > 0 Then _requests.Add(due)
    End Sub

    ''' <summary>The enabled sources of a destination that name something to back up.</summary>
    Private Shared Function Sources(ByVal separate As typSeparateSettings) As List(Of typSetting)
        Dim list As New List(Of typSetting)
        If separate.FileName = "" OrElse separate.tSetting Is Nothing Then Return list
        For Each t As typSetting In separate.tSetting
            If t.IsDoAct AndAlso t.BackupObject IsNot Nothing AndAlso t.BackupObject.Count > 0 Then list.Add(t)
        Next
        Return list
    End Function

    ''' <summary>
    ''' The area of the destination a source goes into: DT, MD, MM or MP for the fixed folders, NP for a
    ''' folder on a \\server share, LD for any other folder, None for mail and browsers.
    ''' </summary>
    Private Shared Function SourceType(ByVal t As typSetting) As enmRX77SourceType
        Select Case t.BackupKind
            Case enmBackupKind.Desktop : Return enmRX77SourceType.DT
            Case enmBackupKind.MyDocuments : Return enmRX77SourceType.MD
            Case enmBackupKind.MyMusic : Return enmRX77SourceType.MM
            Case enmBackupKind.MyPictures : Return enmRX77SourceType.MP
            Case enmBackupKind.Mailer, enmBackupKind.Browser : Return enmRX77SourceType.None
            Case Else : Return If(t.BackupObject(0).StartsWith("\\"), enmRX77SourceType.NP, enmRX77SourceType.LD)
        End Select
    End Function

    ''' <summary>The sources of one area of one destination share their generations, so they run together.</summary>
    Private Shared Function GroupOf(ByVal dest As String, ByVal kind As enmRX77SourceType) As String
        Return dest & "|" & kind.ToString
    End Function

    Private Shared Function TargetBase(ByVal kind As enmRX77SourceType, ByVal dest As String) As String
        Dim base As New StringBuilder(512)
        If Not RX77GetTargetBase(kind, dest, base) Then Return ""
        Return base.ToString
    End Function

    ''' <summary>Known since this agent started, else the time of the area's generation 00, else never. Call under _lock.</summary>
    Private Function LastRun(ByVal dest As String, ByVal kind As enmRX77SourceType) As Date
        Dim group As String = GroupOf(dest, kind)
        If Not _lastRun.ContainsKey(group) Then
            Dim gen0 As String = TargetBase(kind, dest) & "00"
            _lastRun(group) = If(gen0 <> "00" AndAlso Directory.Exists(gen0), Directory.GetLastWriteTime(gen0), Date.MinValue)
        End If
        Return _lastRun(group)
    End Function

    ''' <summary>
    ''' The next time a source runs after the time given: periodic (method 0) BackupInterval hours after
    ''' its last run (at once if it never ran); on dates (1) the first "HH:MM" of DayOfWeek(weekday) after
    ''' it in a week of the month whose bit is set in SchduleMode (bit 0 = days 1 to 7); otherwise never.
    ''' </summary>
    Private Shared Function NextRun(ByVal t As typSetting, ByVal lastRun As Date, ByVal after As Date) As Date
        Select Case t.BackupKindFolder
            Case 0
                If lastRun = Date.MinValue Then Return after
                Return lastRun.AddHours(If(t.BackupInterval > 0, t.BackupInterval, DEFAULT_INTERVAL))
            Case 1
                For d As Integer = 0 To 62
                    Dim day As Date = after.Date.AddDays(d)
                    If ((t.SchduleMode >> ((day.Day - 1) \ 7)) And 1) = 0 Then Continue For
                    Dim first As Date = Date.MaxValue
                    For Each entry As String In t.DayOfWeek(day.DayOfWeek)
                        Dim hm() As String = entry.Split(":"c)
                        Dim at As Date = day.AddHours(CInt(hm(0))).AddMinutes(CInt(hm(1)))
                        If at > after AndAlso at < first Then first = at
                    Next
                    If first < Date.MaxValue Then Return first
                Next
        End Select
        Return Date.MaxValue
    End Function

    ''' <summary>The "next run" shown in the status file for sources that just ran: the earliest, or "".</summary>
    Private Shared Function NextRunText(ByVal settings As List(Of typSetting), ByVal started As Date) As String
        Dim first As Date = Date.MaxValue
        For Each t As typSetting In settings
            Dim at As Date = NextRun(t, started, Now)
            If at < first Then first = at
        Next
        Return If(first = Date.MaxValue, "", first.ToString("yyyy/MM/dd HH:mm", CultureInfo.InvariantCulture))
    End Function

End Class
