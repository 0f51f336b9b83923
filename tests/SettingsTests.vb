Imports System.IO
Imports System.Linq
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports Xunit

Public Class SettingsTests
  Implements IDisposable

  ''' <summary>
  ''' _root is unique per test instance; _rw writes settings under _root/set and uses _root/log for
  ''' its log folder.
  ''' </summary>
  Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "SettingsTests_" & Guid.NewGuid.ToString("N"))
  Private ReadOnly _setPath As String = Path.Combine(_root, "set")
  Private ReadOnly _rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(_setPath, Path.Combine(_root, "log"))

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Some tests never write anything, so the folder may not exist.
    If Directory.Exists(_root) Then Directory.Delete(_root, True)
  End Sub

  ''' <summary>Every field, lists and arrays included, as text, so that two settings compare whole.</summary>
  Private Shared Function Dump(ByVal value As Object) As String
    If value Is Nothing Then Return "Nothing"
    If TypeOf value Is String OrElse value.GetType.IsPrimitive OrElse value.GetType.IsEnum Then Return value.ToString
    If TypeOf value Is IEnumerable Then Return "[" & String.Join(",", CType(value, IEnumerable).Cast(Of Object).Select(AddressOf Dump)) & "]"
    Return "{" & String.Join(";", value.GetType.GetFields.Select(Function(f) f.Name & "=" & Dump(f.GetValue(value)))) & "}"
  End Function

  ''' <summary>Two destinations as the wizard and the home window set them up; only the first has its sources saved.</summary>
  Private Function Sample(ByRef main As typSettingMain) As typSeparateSettings()
    main.Initialize()
    main.LogPath = "C:\Users\me\log"
    main.SaveLogInterval = 90
    main.IsRejectHideFile = False
    main.IsOneGeneration = True
    main.RelationExt = ".txt"
    main.RejectExtName.Add("*.bak")
    For i As Integer = 0 To 1
      Dim dest As New typSeparateFile
      dest.Initialize()
      dest.BackupToFolder = _root & "\dest" & i
      dest.Nickname = "外付け" & i
      dest.IsCompress = True
      dest.IsEncryption = True
      dest.PassPhrase = DoEncryptPassphrase("secret" & i)
      dest.FileName = "0A1B2C3" & i & "_20240101120000.cfg"
      main.AddSeparateFile(dest)
      main.AddRejectFolder(Path.Combine(dest.BackupToFolder, "RI"))
    Next
    Dim separates(1) As typSeparateSettings
    separates(0).Initialize()
    separates(1).Initialize()
    separates(0).FileName = main.tSeparateFile(0).FileName
    separates(0).MediaType = enmMediaType.etmUsbDisk
    separates(0).SepareteUpdate = 4
    ' Element 0 is copied with CloneCopy, changed, and stored back at index 0 so the changes land
    ' in separates(0).
    Dim t As typSetting = separates(0).tSetting(0).CloneCopy
    t.IsDoAct = True
    t.BackupObject.Add("C:\Users\me\Desktop")
    t.RejectFolder.Add("C:\Users\me\Desktop\old")
    t.RejectFile.Add("C:\Users\me\Desktop\big.iso")
    t.SaveGeneration = 7
    t.DeleteMode = 2
    t.SecurityMode = True
    t.BackupKindFolder = 1
    t.BackupInterval = 12
    t.SchduleMode = 5
    t.DayOfWeek(3).Add("03:15")
    t.SetAutoCompleter(1)
    t.SetBackupSpeed(2)
    t.SetTimeStampFAT(True)
    separates(0).tSetting(0) = t
    ' The Mailer entry is changed the same way, addressed by its enmBackupKind value.
    t = separates(0).tSetting(enmBackupKind.Mailer).CloneCopy
    t.IsDoAct = True
    t.BackupObject.AddRange({"OL", "TB"})
    t.IsNotRejectTrash.AddRange({True, False})
    t.BackupKindMailer = 1
    separates(0).tSetting(enmBackupKind.Mailer) = t
    ' t is re-initialised as a FolderAtc entry and appended, so separates(0) ends with one more
    ' setting than Initialize gave it.
    t.Initialize(enmBackupKind.FolderAtc)
    t.BackupObject.Add("D:\work")
    separates(0).tSetting.Add(t)
    Return separates
  End Function

  <Fact> Public Sub SettingsWrittenByWriteReadBackEqualAndAligned()
    Dim main As typSettingMain
    Dim separates() As typSeparateSettings = Sample(main)
    ' The Boolean chooses whether individual files are written, and a non-negative index restricts
    ' them to that destination, as the next test shows. Here True with -1 writes every destination
    ' that has a file name.
    _rw.Write(_setPath, True, main, separates, -1)

    Dim readMain As typSettingMain
    Dim readSeparates() As typSeparateSettings = Nothing
    ' Read fills main and the array through ByRef and returns True when settings were found.
    Assert.True(_rw.Read(_setPath, True, readMain, readSeparates))
    Assert.Equal(Dump(main), Dump(readMain))
    Assert.Equal(2, readSeparates.Length)
    Assert.Equal(Dump(separates(0)), Dump(readSeparates(0)))
    ' The second destination has no individual file yet: an Initialize()d element stands in its place.
    Assert.Equal(Dump(separates(1)), Dump(readSeparates(1)))
    Assert.Equal("", readSeparates(1).FileName)
  End Sub

  <Fact> Public Sub WriteTouchesOnlyTheIndividualFilesItIsAskedFor()
    Dim main As typSettingMain
    Dim separates() As typSeparateSettings = Sample(main)
    ' Both destinations now have a file name, so either could be written.
    separates(1).FileName = main.tSeparateFile(1).FileName
    ' False writes common.cfg only; no individual file appears, not even for destination 0.
    _rw.Write(_setPath, False, main, separates, -1)
    Assert.True(File.Exists(Path.Combine(_setPath, "common.cfg")))
    Assert.False(File.Exists(Path.Combine(_setPath, separates(0).FileName)))

    ' True with index 1 writes destination 1's file alone, and destination 0 still has none.
    _rw.Write(_setPath, True, main, separates, 1)
    Assert.False(File.Exists(Path.Combine(_setPath, separates(0).FileName)))
    Assert.True(File.Exists(Path.Combine(_setPath, separates(1).FileName)))
  End Sub

  <Fact> Public Sub MediumCopyReadsBackAsItsOwnDestinationWithTheLicenceKey()
    Dim main As typSettingMain
    Dim separates() As typSeparateSettings = Sample(main)
    Dim errMessage As String = ""
    ' Only the writer is given the key; the reader below gets it from the medium.
    _rw.LicenceKey = {"AAAA", "BBBB", "CCCC", "DDDD"}
    Assert.True(_rw.WriteMediaSettings(0, main, separates, "RI", Environment.UserName, False, errMessage))

    ' Read as frmStartup reads a medium, with a reader that was given no key.
    Dim medium As String = main.tSeparateFile(0).BackupToFolder & "\RI\" & Environment.UserName
    Dim reader As New ReadWriteSettingFiles.ReadWriteSettingFiles(medium, "")
    Dim readMain As typSettingMain
    Dim readSeparates() As typSeparateSettings = Nothing
    Assert.True(reader.Read(medium, True, readMain, readSeparates))
    ' The medium holds only destination 0, so Single succeeds on both the destination list and the
    ' individual settings.
    Assert.Equal(Dump(main.tSeparateFile(0)), Dump(readMain.tSeparateFile.Single()))
    Assert.Equal(Dump(main.RejectExtName), Dump(readMain.RejectExtName))
    Assert.Equal(Dump(separates(0)), Dump(readSeparates.Single()))
    Assert.Equal({"AAAA", "BBBB", "CCCC", "DDDD"}, reader.LicenceKey)

    ' A later save by an instance that was given no key keeps the key on the medium.
    Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(_setPath, "").WriteMediaSettings(0, main, separates, "RI", Environment.UserName, False, errMessage))
    ' A new reader is used so that LicenceKey cannot carry over from the previous read.
    reader = New ReadWriteSettingFiles.ReadWriteSettingFiles(medium, "")
    Assert.True(reader.Read(medium, True, readMain, readSeparates))
    Assert.Equal({"AAAA", "BBBB", "CCCC", "DDDD"}, reader.LicenceKey)
  End Sub

  <Fact> Public Sub MediumCopyWithoutFolderFailsWithMessage()
    Dim main As typSettingMain
    Dim separates() As typSeparateSettings = Sample(main)
    Directory.CreateDirectory(_root)
    ' A file named dest0 occupies the path of destination 0's folder. WriteMediaSettings reports
    ' this by returning False with a message rather than throwing.
    File.WriteAllText(Path.Combine(_root, "dest0"), "a file where the destination folder should be")
    Dim errMessage As String = ""
    Assert.False(_rw.WriteMediaSettings(0, main, separates, "RI", Environment.UserName, False, errMessage))
    Assert.NotEqual("", errMessage)
  End Sub

  <Fact> Public Sub ReadWithoutSettingsReturnsFalse()
    ' The folder exists but holds no settings, which Read reports as False.
    Directory.CreateDirectory(_setPath)
    Dim main As typSettingMain
    Dim separates() As typSeparateSettings = Nothing
    Assert.False(_rw.Read(_setPath, True, main, separates))
  End Sub

  <Fact> Public Sub LastDestinationDeletedReadsBackWithoutSeparates()
    Dim main As typSettingMain
    ' Only main is used here; the returned individual settings are dropped.
    Sample(main)
    main.DelSeparateFile(1)
    main.DelSeparateFile(0)
    _rw.Write(_setPath, False, main, Nothing, -1)
    ' readSeparates starts non-empty so the test can tell that Read set it to Nothing.
    Dim readSeparates() As typSeparateSettings = Sample(New typSettingMain)
    Assert.True(_rw.Read(_setPath, True, main, readSeparates))
    Assert.Empty(main.tSeparateFile)
    Assert.Null(readSeparates)
  End Sub

  <Fact> Public Sub PipeAndLineBreaksInValuesStayInTheirField()
    Dim main As typSettingMain
    Dim separates() As typSeparateSettings = Sample(main)
    Dim dest As typSeparateFile = main.tSeparateFile(0)
    dest.Nickname = "a|b"
    ' The comment mixes a CRLF, a lone LF, a pipe and text that looks like an escaped pipe. It
    ' must round-trip exactly, with a literal %7C not mistaken for an escaped |.
    dest.Comment = "1行目" & vbCrLf & "2行目" & vbLf & "%7C|%"
    main.tSeparateFile(0) = dest
    _rw.Write(_setPath, False, main, separates, -1)

    Dim lines() As String = File.ReadAllLines(Path.Combine(_setPath, "common.cfg"))
    ' Six lines in all, so the line breaks inside values add no lines to the file.
    Assert.Equal(2 + 1 + 2 + 1, lines.Length) ' F F M RN RN RE
    ' Field 4 of the first line is still the file name, so the pipe in Nickname did not shift the
    ' fields.
    Assert.Equal(dest.FileName, lines(0).Split("|"c)(4))
    Dim readMain As typSettingMain
    Assert.True(_rw.Read(_setPath, False, readMain, Nothing))
    Assert.Equal(Dump(main), Dump(readMain))
  End Sub

  <Fact> Public Sub AddExtNameAddsTheDefaultPatternsOnce()
    Dim main As typSettingMain
    Sample(main)
    main.RejectExtName.Add("*.tmp")
    ' A second call adds nothing. Patterns already in the list, including *.tmp added above,
    ' appear only once, after the ones already there.
    _rw.AddExtName(main)
    _rw.AddExtName(main)
    Assert.Equal({"*.bak", "*.tmp", "~$*", "thumbs.db"}, main.RejectExtName)
  End Sub
End Class
