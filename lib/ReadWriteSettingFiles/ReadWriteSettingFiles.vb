Imports System.Globalization
Imports System.IO
Imports System.Text
Imports CommonVB
Imports CommonVB.CommonFunc

''' <summary>
''' The settings files: common.cfg (typSettingMain, one F record per destination) and one file
''' per destination (typSeparateSettings), in the settings folder and, for each destination, on
''' the medium under &lt;destination&gt;\RI\&lt;user&gt;.
''' Both are UTF-8 text, one record a line: a record type, then its fields, separated by "|".
''' common.cfg:
'''   F|BackupToFolder|PassPhrase|Nickname|FileName|Comment|IsCompress|IsEncryption  (one per destination, first)
'''   M|RelationExt|LogPath|SaveLogInterval|IsRejectHideFile|IsOneGeneration
'''   RN|RejectFolderName item     RE|RejectExtName item     L|licence key part 1|2|3|4 (medium copy)
''' individual file:
'''   I|Version|MediaType|SepareteUpdate|FileName
'''   S|BackupKind|IsDoAct|SaveGeneration|DeleteMode|SecurityMode|BackupKindMailer|BackupKindBrowser|
'''     BackupKindFolder|BackupInterval|SchduleMode|AutoCompleter|BackupSpeed|TimeStampFAT  (one per tSetting)
'''   and after each S its lists: O|BackupObject item, T|IsNotRejectTrash item, RD|RejectFolder item,
'''   RF|RejectFile item, W|weekday|DayOfWeek item
''' Booleans are 1/0 and enums their numbers; "%", "|", CR and LF inside a value are written %25, %7C, %0D, %0A.
''' clsCheckMedia reads fields 2 and 4 of the first F record and fields 1 and 3 of the I record; M always
''' follows the F records, as its CheckContent keeps the last F record read when none matches.
''' </summary>
Public Class ReadWriteSettingFiles

    Private Const COMMON_FILE As String = "common.cfg"
    ''' <summary>The layout version written into each I record.</summary>
    Private Const FILE_VERSION As String = "1"
    ''' <summary>The exclusion patterns the 1.5.6 migration adds: temporary, Office lock and thumbnail cache files.</summary>
    Private Shared ReadOnly DEFAULT_REJECT_EXT() As String = {"*.tmp", "~$*", "thumbs.db"}

    ''' <summary>Settings of one backup source (one row of the sources page).</summary>
    Public Structure typSetting
        Dim BackupKind As enmBackupKind
        Dim BackupObject As List(Of String)
        Dim IsNotRejectTrash As List(Of Boolean)
        Dim RejectFolder As List(Of String)
        Dim RejectFile As List(Of String)
        Dim IsDoAct As Boolean
        Dim SaveGeneration As Integer
        Dim DeleteMode As Integer
        Dim SecurityMode As Boolean
        Dim BackupKindMailer As Integer
        Dim BackupKindBrowser As Integer
        Dim BackupKindFolder As Integer
        Dim BackupInterval As Integer
        Dim SchduleMode As Integer
        ''' <summary>List i holds "jj:vv" entries: frmSchedule's SettingDay(i, jj) = vv.</summary>
        Dim DayOfWeek() As List(Of String)
        Dim AutoCompleter As UShort
        Dim BackupSpeed As UShort
        Dim TimeStampFAT As Boolean

        Public Sub Initialize(ByVal kind As enmBackupKind)
            BackupKind = kind
            BackupObject = New List(Of String)
            IsNotRejectTrash = New List(Of Boolean)
            RejectFolder = New List(Of String)
            RejectFile = New List(Of String)
            IsDoAct = False
            SaveGeneration = 3
            DeleteMode = 0
            SecurityMode = False
            BackupKindMailer = 0
            BackupKindBrowser = 0
            BackupKindFolder = 0
            BackupInterval = 0
            SchduleMode = 0
            ReDim DayOfWeek(6)
            For i As Integer = 0 To 6
                DayOfWeek(i) = New List(Of String)
            Next
            AutoCompleter = 2
            BackupSpeed = 3
            TimeStampFAT = False
        End Sub

        Public Function CloneCopy() As typSetting
            Dim c As typSetting = Me
            c.BackupObject = New List(Of String)(BackupObject)
            c.IsNotRejectTrash = New List(Of Boolean)(IsNotRejectTrash)
            c.RejectFolder = New List(Of String)(RejectFolder)
            c.RejectFile = New List(Of String)(RejectFile)
            ReDim c.DayOfWeek(DayOfWeek.Length - 1)
            For i As Integer = 0 To DayOfWeek.Length - 1
                c.DayOfWeek(i) = New List(Of String)(DayOfWeek(i))
            Next
            Return c
        End Function

        Public Sub SetAutoCompleter(ByVal value As UShort)
            AutoCompleter = value
        End Sub

        Public Sub SetBackupSpeed(ByVal value As UShort)
            BackupSpeed = value
        End Sub

        Public Sub SetTimeStampFAT(ByVal value As Boolean)
            TimeStampFAT = value
        End Sub
    End Structure

    ''' <summary>The backup sources of one destination (its individual settings file).</summary>
    Public Structure typSeparateSettings
        Dim tSetting As List(Of typSetting)
        Dim FileName As String
        Dim MediaType As enmMediaType
        Dim SepareteUpdate As Integer
        ''' <summary>The layout version of the I record as read; Initialize and Write use the current one.</summary>
        Dim Version As String

        ''' <summary>Six fixed slots: desktop, documents, music, pictures, mail, browser.</summary>
        Public Sub Initialize()
            tSetting = New List(Of typSetting)
            For kind As Integer = enmBackupKind.Desktop To enmBackupKind.Browser
                Dim t As New typSetting
                t.Initialize(CType(kind, enmBackupKind))
                tSetting.Add(t)
            Next
            FileName = ""
            MediaType = enmMediaType.etmHardDisk
            SepareteUpdate = 0
            Version = FILE_VERSION
        End Sub

        Public Function CloneCopy() As typSeparateSettings
            Dim c As typSeparateSettings = Me
            If tSetting IsNot Nothing Then
                c.tSetting = New List(Of typSetting)
                For Each t As typSetting In tSetting
                    c.tSetting.Add(t.CloneCopy)
                Next
            End If
            Return c
        End Function
    End Structure

    ''' <summary>One backup destination (an F record of common.cfg).</summary>
    Public Structure typSeparateFile
        Dim BackupToFolder As String
        Dim Nickname As String
        Dim Comment As String
        Dim IsCompress As Boolean
        Dim IsEncryption As Boolean
        ''' <summary>The passphrase in stored form (CommonFunc.DoEncryptPassphrase).</summary>
        Dim PassPhrase As String
        Dim FileName As String

        Public Sub Initialize()
            BackupToFolder = ""
            Nickname = ""
            Comment = ""
            IsCompress = False
            IsEncryption = False
            PassPhrase = DoEncryptPassphrase("")
            FileName = ""
        End Sub

        Public Function CloneCopy() As typSeparateFile
            Return Me
        End Function
    End Structure

    ''' <summary>The common settings (common.cfg).</summary>
    Public Structure typSettingMain
        Dim tSeparateFile As List(Of typSeparateFile)
        Dim RejectFolderName As List(Of String)
        Dim RejectExtName As List(Of String)
        Dim RelationExt As String
        Dim LogPath As String
        Dim SaveLogInterval As Integer
        Dim IsRejectHideFile As Boolean
        Dim IsOneGeneration As Boolean

        Public Sub Initialize()
            tSeparateFile = New List(Of typSeparateFile)
            RejectFolderName = New List(Of String)
            RejectExtName = New List(Of String)
            RelationExt = ".abk"
            LogPath = ""
            SaveLogInterval = 30
            IsRejectHideFile = True
            IsOneGeneration = False
        End Sub

        Public Function CloneCopy() As typSettingMain
            Dim c As typSettingMain = Me
            If tSeparateFile IsNot Nothing Then c.tSeparateFile = New List(Of typSeparateFile)(tSeparateFile)
            If RejectFolderName IsNot Nothing Then c.RejectFolderName = New List(Of String)(RejectFolderName)
            If RejectExtName IsNot Nothing Then c.RejectExtName = New List(Of String)(RejectExtName)
            Return c
        End Function

        Public Sub AddSeparateFile(ByVal t As typSeparateFile)
            If tSeparateFile Is Nothing Then tSeparateFile = New List(Of typSeparateFile)
            tSeparateFile.Add(t)
        End Sub

        Public Sub DelSeparateFile(ByVal index As Integer)
            tSeparateFile.RemoveAt(index)
        End Sub

        ''' <summary>Adds an excluded folder, lower-cased, once.</summary>
        Public Sub AddRejectFolder(ByVal path As String)
            If RejectFolderName Is Nothing Then RejectFolderName = New List(Of String)
            If RejectFolderName.IndexOf(path.ToLower) < 0 Then RejectFolderName.Add(path.ToLower)
        End Sub
    End Structure

    ''' <summary>
    ''' Nothing on disk is touched here: each call gets its folder again (the medium copy is read
    ''' through the same instance), and failures go back to the callers (False, errMessage or the
    ''' exception), which log them.
    ''' </summary>
    Public Sub New(ByVal settingPath As String, ByVal logPath As String)
    End Sub

    ''' <summary>The four parts of the licence key, written into each medium copy; Nothing = none given.</summary>
    Public Property LicenceKey As String()

    ''' <summary>
    ''' Reads &lt;path&gt;\common.cfg and, when flag is set, each destination's individual file, into
    ''' separates aligned with main.tSeparateFile (Nothing without destinations; an Initialize()d
    ''' element with FileName "" where the file doesn't exist yet). False when there are no settings.
    ''' </summary>
    Public Function Read(ByVal path As String, ByVal flag As Boolean, ByRef main As typSettingMain, ByRef separates() As typSeparateSettings) As Boolean
        Try
            Dim common As String = IO.Path.Combine(path, COMMON_FILE)
            If Not File.Exists(common) Then Return False
            Dim m As New typSettingMain
            m.Initialize()
            For Each f As String() In ReadRecords(common)
                Select Case f(0)
                    Case "F"
                        Dim t As New typSeparateFile
                        t.BackupToFolder = f(1) : t.PassPhrase = f(2) : t.Nickname = f(3) : t.FileName = f(4) : t.Comment = f(5)
                        t.IsCompress = f(6) = "1" : t.IsEncryption = f(7) = "1"
                        m.tSeparateFile.Add(t)
                    Case "M"
                        m.RelationExt = f(1) : m.LogPath = f(2) : m.SaveLogInterval = CInt(f(3))
                        m.IsRejectHideFile = f(4) = "1" : m.IsOneGeneration = f(5) = "1"
                    Case "RN" : m.RejectFolderName.Add(f(1))
                    Case "RE" : m.RejectExtName.Add(f(1))
                    Case "L" : LicenceKey = New String() {f(1), f(2), f(3), f(4)}
                End Select
            Next
            If flag Then
                Dim s() As typSeparateSettings = Nothing
                If m.tSeparateFile.Count > 0 Then ReDim s(m.tSeparateFile.Count - 1)
                For i As Integer = 0 To m.tSeparateFile.Count - 1
                    s(i) = ReadSeparate(IO.Path.Combine(path, m.tSeparateFile(i).FileName))
                Next
                separates = s
            End If
            main = m
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes &lt;path&gt;\common.cfg; with flag also the individual file of destination index (-1 =
    ''' every one) that has a FileName. separates may be Nothing (no destination left).
    ''' </summary>
    Public Sub Write(ByVal path As String, ByVal flag As Boolean, ByVal main As typSettingMain, ByVal separates() As typSeparateSettings, ByVal index As Integer)
        Directory.CreateDirectory(path)
        WriteRecords(IO.Path.Combine(path, COMMON_FILE), CommonRecords(main, Nothing))
        If Not flag OrElse separates Is Nothing Then Return
        For i As Integer = 0 To separates.Length - 1
            If (index = -1 OrElse index = i) AndAlso separates(i).FileName <> "" Then
                WriteRecords(IO.Path.Combine(path, separates(i).FileName), SeparateRecords(separates(i), separates(i).FileName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the copy for destination index into &lt;BackupToFolder&gt;\&lt;folder&gt;\&lt;userName&gt;:
    ''' common.cfg holding that destination alone (so it is the first F record) and, unless flag
    ''' (only the common part changed), its individual file under the destination's FileName.
    ''' </summary>
    Public Function WriteMediaSettings(ByVal index As Integer, ByVal main As typSettingMain, ByVal separates() As typSeparateSettings, ByVal folder As String, ByVal userName As String, ByVal flag As Boolean, ByRef errMessage As String) As Boolean
        Try
            Dim dest As typSeparateFile = main.tSeparateFile(index)
            Dim dir As String = IO.Path.Combine(IO.Path.Combine(dest.BackupToFolder, folder), userName)
            Directory.CreateDirectory(dir)
            Dim common As String = IO.Path.Combine(dir, COMMON_FILE)
            ' A key already on the medium stays when this instance was given none.
            Dim key() As String = LicenceKey
            If key Is Nothing AndAlso File.Exists(common) Then
                For Each f As String() In ReadRecords(common)
                    If f(0) = "L" Then key = New String() {f(1), f(2), f(3), f(4)}
                Next
            End If
            Dim own As typSettingMain = main.CloneCopy
            own.tSeparateFile = New List(Of typSeparateFile) From {dest}
            WriteRecords(common, CommonRecords(own, key))
            If Not flag Then
                Dim s As New typSeparateSettings
                If separates IsNot Nothing AndAlso index < separates.Length Then s = separates(index) Else s.Initialize()
                WriteRecords(IO.Path.Combine(dir, dest.FileName), SeparateRecords(s, dest.FileName))
            End If
            Return True
        Catch ex As Exception
            errMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>The 1.5.6 migration: adds the default exclusion patterns that main.RejectExtName lacks.</summary>
    Public Sub AddExtName(ByRef main As typSettingMain)
        If main.RejectExtName Is Nothing Then main.RejectExtName = New List(Of String)
        For Each ext As String In DEFAULT_REJECT_EXT
            If Not main.RejectExtName.Contains(ext) Then main.RejectExtName.Add(ext)
        Next
    End Sub

    Private Shared Function ReadSeparate(ByVal file As String) As typSeparateSettings
        Dim s As New typSeparateSettings
        s.Initialize()
        If Not IO.File.Exists(file) Then Return s
        s.tSetting.Clear()
        ' t's lists are shared with the copy added to tSetting, so the list records after S fill it.
        Dim t As New typSetting
        For Each f As String() In ReadRecords(file)
            Select Case f(0)
                Case "I"
                    s.Version = f(1) : s.MediaType = CType(CInt(f(2)), enmMediaType) : s.SepareteUpdate = CInt(f(3)) : s.FileName = f(4)
                Case "S"
                    t.Initialize(CType(CInt(f(1)), enmBackupKind))
                    t.IsDoAct = f(2) = "1" : t.SaveGeneration = CInt(f(3)) : t.DeleteMode = CInt(f(4)) : t.SecurityMode = f(5) = "1"
                    t.BackupKindMailer = CInt(f(6)) : t.BackupKindBrowser = CInt(f(7)) : t.BackupKindFolder = CInt(f(8))
                    t.BackupInterval = CInt(f(9)) : t.SchduleMode = CInt(f(10))
                    t.AutoCompleter = CUShort(f(11)) : t.BackupSpeed = CUShort(f(12)) : t.TimeStampFAT = f(13) = "1"
                    s.tSetting.Add(t)
                Case "O" : t.BackupObject.Add(f(1))
                Case "T" : t.IsNotRejectTrash.Add(f(1) = "1")
                Case "RD" : t.RejectFolder.Add(f(1))
                Case "RF" : t.RejectFile.Add(f(1))
                Case "W" : t.DayOfWeek(CInt(f(1))).Add(f(2))
            End Select
        Next
        Return s
    End Function

    Private Shared Function CommonRecords(ByVal main As typSettingMain, ByVal key() As String) As List(Of String)
        Dim lines As New List(Of String)
        If main.tSeparateFile IsNot Nothing Then
            For Each t As typSeparateFile In main.tSeparateFile
                lines.Add(Record("F", t.BackupToFolder, t.PassPhrase, t.Nickname, t.FileName, t.Comment, t.IsCompress, t.IsEncryption))
            Next
        End If
        lines.Add(Record("M", main.RelationExt, main.LogPath, main.SaveLogInterval, main.IsRejectHideFile, main.IsOneGeneration))
        AddItems(lines, "RN", main.RejectFolderName)
        AddItems(lines, "RE", main.RejectExtName)
        If key IsNot Nothing Then lines.Add(Record("L", key(0), key(1), key(2), key(3)))
        Return lines
    End Function

    Private Shared Function SeparateRecords(ByVal s As typSeparateSettings, ByVal fileName As String) As List(Of String)
        Dim lines As New List(Of String) From {Record("I", FILE_VERSION, s.MediaType, s.SepareteUpdate, fileName)}
        If s.tSetting Is Nothing Then Return lines
        For Each t As typSetting In s.tSetting
            lines.Add(Record("S", t.BackupKind, t.IsDoAct, t.SaveGeneration, t.DeleteMode, t.SecurityMode, t.BackupKindMailer, t.BackupKindBrowser,
                             t.BackupKindFolder, t.BackupInterval, t.SchduleMode, t.AutoCompleter, t.BackupSpeed, t.TimeStampFAT))
            AddItems(lines, "O", t.BackupObject)
            AddItems(lines, "T", t.IsNotRejectTrash)
            AddItems(lines, "RD", t.RejectFolder)
            AddItems(lines, "RF", t.RejectFile)
            If t.DayOfWeek IsNot Nothing Then
                For d As Integer = 0 To t.DayOfWeek.Length - 1
                    For Each entry As String In t.DayOfWeek(d)
                        lines.Add(Record("W", d, entry))
                    Next
                Next
            End If
        Next
        Return lines
    End Function

    Private Shared Sub AddItems(ByVal lines As List(Of String), ByVal kind As String, ByVal items As IEnumerable)
        If items Is Nothing Then Return
        For Each item As Object In items
            lines.Add(Record(kind, item))
        Next
    End Sub

    ''' <summary>One record line; values are escaped so that "|" and line breaks stay inside their field.</summary>
    Private Shared Function Record(ByVal kind As String, ByVal ParamArray values() As Object) As String
        Dim line As New StringBuilder(kind)
        For Each value As Object In values
            If TypeOf value Is Boolean Then value = If(CBool(value), 1, 0)
            If TypeOf value Is [Enum] Then value = Convert.ToInt32(value)
            line.Append("|"c).Append(Convert.ToString(value, CultureInfo.InvariantCulture).Replace("%", "%25").Replace("|", "%7C").Replace(vbCr, "%0D").Replace(vbLf, "%0A"))
        Next
        Return line.ToString
    End Function

    Private Shared Function ReadRecords(ByVal file As String) As List(Of String())
        Dim records As New List(Of String())
        For Each line As String In IO.File.ReadAllLines(file, Encoding.UTF8)
            If line = "" Then Continue For
            Dim fields() As String = line.Split("|"c)
            For i As Integer = 0 To fields.Length - 1
                fields(i) = fields(i).Replace("%7C", "|").Replace("%0D", vbCr).Replace("%0A", vbLf).Replace("%25", "%")
            Next
            records.Add(fields)
        Next
        Return records
    End Function

    Private Shared Sub WriteRecords(ByVal file As String, ByVal lines As List(Of String))
        IO.File.WriteAllLines(file, lines, New UTF8Encoding(False))
    End Sub

End Class
