' Part of the AirBackAgent stand-in (see AirBackAgent.vb): one backup run. For each destination with
' sources, each area (RX77GetTargetBase of DT, MD, MM, MP, LD or NP, or the kind of a mail or browser
' program found in the registry) gets a new generation "00" after the older ones move up one (or 00 is
' overwritten under IsOneGeneration when it was made today). A fixed folder's contents go to the root of
' 00; a program's data folder (ProgramFolder) to 00\<its name>; any other folder to 00\<path without ":"
' and leading "\" or "/">, where the restore pages look. Plain copies under the original names, with
' their last-write times.
' Written for the program: STATUS\<yyyyMMddHHmmss>.status in its data folder while the run lasts; in the log
' folder one line per file in bk_<key>_yyyyMMdd.log (the 13 tab-separated fields AccessLog reads for
' BACKUP) and the day's counts in bk_yyyyMMdd.status ([destination] key=ok,ng,next run), key being the
' CommonFunc._Backup code (LN for every other folder).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports CommonVB.CommonFunc
Imports CommunicateAgent
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Partial Friend Class Agent

    Private Const ERROR_BACKUP As Integer = 1           'AccessLog message M0001
    Private Const ERROR_PATH_NOT_FOUND As Integer = 3   'Win32
    Private Const LEVEL_INFORMATION As Integer = 0
    Private Const LEVEL_WARNING As Integer = 1
    Private Const LEVEL_ERROR As Integer = 3

    Private _statusFile As String

    ''' <summary>What the files of one area are checked against and counted in.</summary>
    Private Class AreaRun
        Public Main As typSettingMain
        Public Dest As typSeparateFile
        Public Kind As enmRX77SourceType
        Public Key As String
        Public LogPath As String
        Public RejectExt As New List(Of Regex)
        Public RejectFolders As HashSet(Of String)
        Public RejectFiles As HashSet(Of String)
        Public OK As Integer
        Public NG As Integer
    End Class

    Private Sub RunBackup(ByVal groups As HashSet(Of String))
        Dim started As Date = Now
        Dim main As typSettingMain
        Dim separates() As typSeparateSettings
        Dim logPath As String
        SyncLock _lock
            main = _main
            separates = _separates
            logPath = _logPath
        End SyncLock
        If separates Is Nothing Then Return
        Dim statusFolder As String = Path.Combine(_dataFolder, "STATUS")
        _statusFile = Path.Combine(statusFolder, started.ToString("yyyyMMddHHmmss") & ".status")
        Try
            Directory.CreateDirectory(statusFolder)
            File.Create(_statusFile).Close()
            Directory.CreateDirectory(logPath)
            For i As Integer = 0 To Math.Min(main.tSeparateFile.Count, separates.Length) - 1
                If _stopping Then Exit For
                BackupDestination(main, main.tSeparateFile(i), Sources(separates(i)), groups, started, logPath)
            Next
        Finally
            DeleteStatusFile()
        End Try
    End Sub

    Private Sub DeleteStatusFile()
        Try
            If _statusFile IsNot Nothing Then File.Delete(_statusFile)
        Catch ex As IOException
            ' The program deletes the whole STATUS folder when it starts.
        End Try
    End Sub

    Private Sub BackupDestination(ByVal main As typSettingMain, ByVal dest As typSeparateFile, ByVal sources As List(Of typSetting),
                                  ByVal groups As HashSet(Of String), ByVal started As Date, ByVal logPath As String)
        Dim areas As New Dictionary(Of enmRX77SourceType, List(Of typSetting))
        Dim programs As New Dictionary(Of String, typSetting)
        For Each t As typSetting In sources
            Dim kind As enmRX77SourceType = SourceType(t)
            If kind = enmRX77SourceType.None Then
                If groups Is Nothing Then t.BackupObject.ForEach(Sub(key) programs(key) = t)
            ElseIf groups Is Nothing OrElse groups.Contains(GroupOf(dest.BackupToFolder, kind)) Then
                If Not areas.ContainsKey(kind) Then areas(kind) = New List(Of typSetting)
                areas(kind).Add(t)
            End If
        Next
        If areas.Count = 0 AndAlso programs.Count = 0 Then Return

        If Not DriveInfoWithTimeout(dest.BackupToFolder, _timeOut) Then
            CommunicationAgent.SendKick(CommunicationAgent.enmKickMsg.KickErrorOccur, _hostName, _portAgentToUi,
                                        "-1|0|バックアップ先に接続できません。[" & dest.BackupToFolder & "]")
            Return
        End If

        For Each program As KeyValuePair(Of String, typSetting) In programs
            Dim key As String = program.Key
            ' Mailers and browsers are found in the registry, as the settings page finds them. The data
            ' folder of one found is backed up as an area of its own kind.
            Dim isFound As Boolean = False
            For Each entry As String In MailerBrowser
                If entry.StartsWith(key & "::") Then isFound = ExistsRegKey(Split(entry, "::")(2), Nothing)
            Next
            Dim folder As String = ProgramFolder(key)
            If isFound AndAlso folder <> "" Then
                Dim copy As typSetting = program.Value.CloneCopy
                copy.BackupObject = New List(Of String) From {folder}
                areas(GetRx77SourceTypeMailorBrowser(key)) = New List(Of typSetting) From {copy}
            Else
                WriteLog(logPath, key, key, dest, LEVEL_WARNING, 0, 0,
                         GetMailerBrowerName(key, 0) & If(isFound, " はこのエージェントではバックアップしません。", " が見つかりません。"), "", "")
            End If
        Next

        For Each area As KeyValuePair(Of enmRX77SourceType, List(Of typSetting)) In areas
            If _stopping Then Return
            Dim run As New AreaRun With {.Main = main, .Dest = dest, .Kind = area.Key, .LogPath = logPath,
                .Key = If(area.Key = enmRX77SourceType.LD OrElse area.Key = enmRX77SourceType.NP, "LN", area.Key.ToString)}
            For Each pattern As String In main.RejectExtName
                run.RejectExt.Add(New Regex("^" & Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase))
            Next
            BackupArea(run, area.Value, started)
        Next
    End Sub

    Private Sub BackupArea(ByVal run As AreaRun, ByVal settings As List(Of typSetting), ByVal started As Date)
        Dim base As String = TargetBase(run.Kind, run.Dest.BackupToFolder)
        If base = "" Then Return
        Dim gen0 As String = base & "00"
        If Directory.Exists(gen0) AndAlso Not (run.Main.IsOneGeneration AndAlso Directory.GetLastWriteTime(gen0).Date = started.Date) Then
            Dim keep As Integer = 0
            For Each t As typSetting In settings
                keep = Math.Max(keep, t.SaveGeneration)
            Next
            ShiftGenerations(base, keep)
        End If
        Directory.CreateDirectory(gen0)

        For Each t As typSetting In settings
            Dim source As String = t.BackupObject(0)
            Dim target As String = gen0
            If run.Kind = enmRX77SourceType.LD OrElse run.Kind = enmRX77SourceType.NP Then
                target = Path.Combine(gen0, source.Replace(":", "").TrimStart("\"c, "/"c))
            ElseIf GetRx77SourceTypeMailorBrowser(run.Kind.ToString) <> enmRX77SourceType.None Then
                ' A program's data folder under its own name: a restore puts 00's contents back into the
                ' folder above it (for Internet Explorer, the one above Favorites).
                target = Path.Combine(gen0, Path.GetFileName(source))
            End If
            run.RejectFolders = NormalPaths(run.Main.RejectFolderName, t.RejectFolder)
            run.RejectFiles = NormalPaths(t.RejectFile)
            If Directory.Exists(source) Then
                CopyFolder(run, source, target)
            Else
                run.NG += 1
                WriteLog(run.LogPath, run.Key, run.Kind.ToString, run.Dest, LEVEL_ERROR, ERROR_BACKUP, ERROR_PATH_NOT_FOUND, Path.GetFileName(source.TrimEnd("\"c, "/"c)), source, target)
            End If
        Next

        ' The time of 00 tells IsOneGeneration and the schedule when the area was last backed up.
        Directory.SetLastWriteTime(gen0, started)
        SyncLock _lock
            _lastRun(GroupOf(run.Dest.BackupToFolder, run.Kind)) = started
        End SyncLock
        AddStatus(run.LogPath, run.Dest.BackupToFolder, run.Key, run.OK, run.NG, NextRunText(settings, started))
    End Sub

    ''' <summary>
    ''' Makes room for a new 00: from the oldest down, each generation NN moves to NN+1, or is deleted when
    ''' NN+1 would pass keep (SaveGeneration: the older generations kept besides 00; 0 keeps none).
    ''' </summary>
    Private Shared Sub ShiftGenerations(ByVal base As String, ByVal keep As Integer)
        For n As Integer = 99 To 0 Step -1
            Dim gen As String = base & n.ToString("00")
            If Not Directory.Exists(gen) Then Continue For
            If n >= keep Then
                Directory.Delete(gen, True)
            Else
                Directory.Move(gen, base & (n + 1).ToString("00"))
            End If
        Next
    End Sub

    Private Sub CopyFolder(ByVal run As AreaRun, ByVal source As String, ByVal target As String)
        Dim files() As String
        Dim folders() As String
        Try
            Directory.CreateDirectory(target)
            files = Directory.GetFiles(source)
            folders = Directory.GetDirectories(source)
        Catch ex As Exception
            run.NG += 1
            WriteLog(run.LogPath, run.Key, run.Kind.ToString, run.Dest, LEVEL_ERROR, ERROR_BACKUP, OsCode(ex), Path.GetFileName(source), source, target)
            Return
        End Try

        For Each file As String In files
            If _stopping Then Return
            Dim name As String = Path.GetFileName(file)
            Dim copy As String = Path.Combine(target, name)
            Try
                If run.RejectFiles.Contains(NormalPath(file)) Then Continue For
                If run.RejectExt.Exists(Function(r) r.IsMatch(name)) Then Continue For
                If run.Main.IsRejectHideFile AndAlso (name.StartsWith(".") OrElse (IO.File.GetAttributes(file) And FileAttributes.Hidden) <> 0) Then Continue For
                IO.File.Copy(file, copy, True)
                IO.File.SetLastWriteTime(copy, IO.File.GetLastWriteTime(file))
                run.OK += 1
                WriteLog(run.LogPath, run.Key, run.Kind.ToString, run.Dest, LEVEL_INFORMATION, 0, 0, name, file, copy)
            Catch ex As Exception
                run.NG += 1
                WriteLog(run.LogPath, run.Key, run.Kind.ToString, run.Dest, LEVEL_ERROR, ERROR_BACKUP, OsCode(ex), name, file, copy)
            End Try
        Next

        For Each folder As String In folders
            If run.RejectFolders.Contains(NormalPath(folder)) Then Continue For
            CopyFolder(run, folder, Path.Combine(target, Path.GetFileName(folder)))
        Next
    End Sub

    ''' <summary>
    ''' The usual data folder of a mailer or browser in the user's profile, where Windows keeps it; "" where
    ''' it is not known (Becky! keeps its mail where it was installed; Mono knows no Favorites folder).
    ''' </summary>
    Private Shared Function ProgramFolder(ByVal key As String) As String
        Dim roaming As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim local As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Select Case key
            Case "OE" : Return Path.Combine(local, "Identities")
            Case "OL" : Return Path.Combine(local, "Microsoft", "Outlook")
            Case "WM" : Return Path.Combine(local, "Microsoft", "Windows Mail")
            Case "WL" : Return Path.Combine(local, "Microsoft", "Windows Live Mail")
            Case "TB" : Return Path.Combine(roaming, "Thunderbird", "Profiles")
            Case "FF" : Return Path.Combine(roaming, "Mozilla", "Firefox", "Profiles")
            Case "IE" : Return Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>Paths compare in lower case with "/" for "\" and no trailing separator (RejectFolderName holds them lower-cased).</summary>
    Private Shared Function NormalPath(ByVal p As String) As String
        Return p.Replace("\"c, "/"c).TrimEnd("/"c).ToLower
    End Function

    Private Shared Function NormalPaths(ByVal ParamArray lists() As List(Of String)) As HashSet(Of String)
        Dim paths As New HashSet(Of String)
        For Each list As List(Of String) In lists
            If list Is Nothing Then Continue For
            For Each p As String In list
                paths.Add(NormalPath(p))
            Next
        Next
        Return paths
    End Function

    ''' <summary>The Win32 code that an IO exception carries as HRESULT 0x8007xxxx, else 0.</summary>
    Private Shared Function OsCode(ByVal ex As Exception) As Integer
        If (ex.HResult And &HFFFF0000) = &H80070000 Then Return ex.HResult And &HFFFF
        Return 0
    End Function

    ''' <summary>
    ''' One line of bk_&lt;key&gt;_yyyyMMdd.log: date, kind, level, destination, content, source program, part,
    ''' error code, correspond code, OS code, backup set (the destination's nickname), source, copy.
    ''' </summary>
    Private Shared Sub WriteLog(ByVal logPath As String, ByVal key As String, ByVal kind As String, ByVal dest As typSeparateFile,
                                ByVal level As Integer, ByVal errorCode As Integer, ByVal osCode As Integer,
                                ByVal content As String, ByVal source As String, ByVal copy As String)
        Dim at As Date = Now
        Dim fields() As String = {at.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), kind, level.ToString, dest.BackupToFolder,
                                  content, "AirBackAgent", "Backup", errorCode.ToString("0000"), "0000", osCode.ToString("00000"),
                                  dest.Nickname, source, copy}
        File.AppendAllText(Path.Combine(logPath, "bk_" & key & "_" & at.ToString("yyyyMMdd") & ".log"), String.Join(vbTab, fields) & vbCrLf, Encoding.UTF8)
    End Sub

    ''' <summary>Adds the counts to the day's bk_yyyyMMdd.status, as RestoreOrDelete.WriteStatusFile does for rt_.</summary>
    Private Shared Sub AddStatus(ByVal logPath As String, ByVal folder As String, ByVal key As String,
                                 ByVal ok As Integer, ByVal ng As Integer, ByVal nextRun As String)
        Dim file As String = Path.Combine(logPath, "bk_" & Now.ToString("yyyyMMdd") & ".status")
        Dim old() As String = ReadIni(file, folder, key, "").Split(","c)
        If old.Length >= 2 Then
            ok += CInt(Val(old(0)))
            ng += CInt(Val(old(1)))
        End If
        WritePrivateProfileString(folder, key, ok & "," & ng & "," & nextRun, file)
    End Sub

End Class
