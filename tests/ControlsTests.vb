Imports System.IO
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports Xunit
Imports PageFrom = SetBackupFrom.SetBackupFrom.enmPage
Imports PageTo = SetBackupTo.SetBackupTo.enmPage

''' <summary>
''' The settings controls as frmHome drives them: each is hosted on a shown form, moved through its
''' pages with SelectedPage and read back with GetAddData / GetData.
''' </summary>
Public Class ControlsTests

    ''' <summary>
    ''' Controls.Find searches every descendant by name and the first match is taken. If nothing
    ''' matches, indexing the empty array throws and the test fails there.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' The control is put on a shown 680 by 500 form so its handle and layout exist as in the
    ''' program. Callers dispose the form with Using.
    ''' </summary>
    Private Shared Function Host(control As Control) As Form
        Dim form As New Form With {.ClientSize = New Size(680, 500)}
        form.Controls.Add(control)
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' One destination with its six fixed sources and one folder. The desktop row is on, backed
    ''' up on set days (week 1, Sunday 7:05), keeps 5 generations and deletes later.
    ''' </summary>
    Private Shared Function SourceSettings(ByRef main As typSettingMain, ByRef file As typSeparateFile) As typSeparateSettings
        ' Both are initialized before use and passed ByRef, so the caller keeps the same main and
        ' file for InitControl.
        main.Initialize()
        file.Initialize()
        ' The temp folder exists on any machine, so the destination path is real.
        file.BackupToFolder = Path.GetTempPath()
        main.AddSeparateFile(file)
        Dim separate As New typSeparateSettings
        separate.Initialize()
        ' Row 0 is the desktop row. It is copied out, edited and stored back at index 0, so the
        ' edits reach the list.
        Dim desktop As typSetting = separate.tSetting(0)
        desktop.IsDoAct = True
        desktop.BackupObject.Add(Path.Combine(Path.GetTempPath(), "desktop"))
        desktop.BackupKindFolder = 1
        ' SchduleMode is a bit mask of weeks, and 1 is bit 0, week 1 alone. The schedule tests
        ' read 1 + 2 + 8 and 31 the same way.
        desktop.SchduleMode = 1
        ' DayOfWeek(0) holds the Sunday times.
        desktop.DayOfWeek(0).Add("07:05")
        desktop.SaveGeneration = 5
        desktop.DeleteMode = 2
        separate.tSetting(0) = desktop
        ' The folder row is appended after the six fixed rows, making seven. The fixed rows other
        ' than the desktop keep their initialized values.
        Dim folder As New typSetting
        folder.Initialize(enmBackupKind.FolderAtc)
        folder.IsDoAct = True
        folder.BackupObject.Add(Path.Combine(Path.GetTempPath(), "data"))
        separate.tSetting.Add(folder)
        Return separate
    End Function

    <Fact>
    Public Sub SetBackupToAddsADestinationAndGivesItBack()
        ' The GUID makes the name unique. The folder is never created, because only its path is
        ' typed into the control.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "abto_" & Guid.NewGuid.ToString("N"))
        Dim destination As New SetBackupTo.SetBackupTo
        Using form As Form = Host(destination)
            destination.InitControl(CommonVB.SingletonDrives.GetInstance(), 5000, True)
            ' SelectedPage returns True when the move to that page is accepted.
            Assert.True(destination.SelectedPage(PageTo.Add1, False))
            ' The user picks the drive card of the folder's drive.
            For Each card As DispDriveInfo.DispDriveInfo In Find(Of Panel)(destination, "PanelAdd1").Controls
                card.Checked = (card.GetLogicalDrive = Path.GetPathRoot(folder))
            Next
            Assert.True(destination.SelectedPage(PageTo.Add2, False))
            Assert.Equal(Path.GetPathRoot(folder), destination.GetPathTo)
            Find(Of TextBox)(destination, "txtAdd2Folder").Text = folder
            Find(Of TextBox)(destination, "txtAdd2Nickname").Text = "外付け"
            Assert.True(destination.SelectedPage(PageTo.Add3, False))
            Find(Of RadioButton)(destination, "rdbAdd3Compression2").Checked = True
            Find(Of RadioButton)(destination, "rdbAdd3Encryption2").Checked = True
            Find(Of TextBox)(destination, "txtAdd3Passphrase").Text = "秘密pass"
            Find(Of TextBox)(destination, "txtAdd3ReEnter").Text = "秘密pass"
            Assert.True(destination.SelectedPage(PageTo.Add4, False))
            ' The key button shows the typed passphrase in clear text.
            Dim shown As String = Nothing
            ' The callback reads the dialog's passphrase box while the dialog is open. The Using
            ' block limits the answering to this one click.
            Using ProgramTests.AnswerDialog(Of SetBackupTo.dlgCheckPassphrase)(Sub(dlg) shown = Find(Of TextBox)(dlg, "txtPassphrase").Text)
                Find(Of Button)(destination, "btnConfirmPassphrase1").PerformClick()
            End Using
            Assert.Equal("秘密pass", shown)

            Dim added As typSeparateFile = destination.GetAddData
            Assert.Equal(folder, added.BackupToFolder)
            Assert.Equal("外付け", added.Nickname)
            Assert.True(added.IsCompress)
            Assert.True(added.IsEncryption)
            ' The stored passphrase is encrypted, and decrypting it must give back the typed text.
            Assert.Equal("秘密pass", DoDecryptPassphrase(added.PassPhrase))
            ' The settings file is named after the drive's volume serial and the time of the add.
            Assert.Matches("^[0-9A-F]{8}_[0-9]{14}\.cfg$", added.FileName)
            ' A second call gives the same name, so the name is fixed once and not rebuilt from
            ' the clock on each call.
            Assert.Equal(added.FileName, destination.GetAddData.FileName)
        End Using
    End Sub

    <Fact>
    Public Sub SetBackupFromGivesBackItsSourcesWithTheChangedGeneration()
        Dim main As typSettingMain, file As typSeparateFile
        Dim separate As typSeparateSettings = SourceSettings(main, file)
        Dim sources As New SetBackupFrom.SetBackupFrom
        Using form As Form = Host(sources)
            sources.InitControl(main, separate, file, False)
            ' The pages are walked in order, and each must be accepted.
            Assert.True(sources.SelectedPage(PageFrom.Next1))
            Assert.True(sources.SelectedPage(PageFrom.Next2))
            Assert.True(sources.SelectedPage(PageFrom.Next3))
            ' Nothing has been edited yet. Setting the first row's generation then has to flip
            ' GetChanged.
            Assert.False(sources.GetChanged)
            Find(Of NumericUpDown)(Find(Of Control)(sources, "CommonBackupSetting1"), "numUpDwGeneration").Value = 7
            Assert.True(sources.GetChanged)

            Dim back As typSeparateSettings = sources.GetData
            ' Six fixed sources plus the one folder give seven rows, in the same order as the
            ' input.
            Assert.Equal(7, back.tSetting.Count)
            For i As Integer = 0 To 6
                Assert.Equal(separate.tSetting(i).BackupKind, back.tSetting(i).BackupKind)
                Assert.Equal(separate.tSetting(i).IsDoAct, back.tSetting(i).IsDoAct)
                Assert.Equal(separate.tSetting(i).BackupObject, back.tSetting(i).BackupObject)
            Next
            ' Only the generation changed. Delete mode, folder kind, schedule and the Sunday 07:05
            ' time come back as they went in.
            Assert.Equal(7, back.tSetting(0).SaveGeneration)
            Assert.Equal(2, back.tSetting(0).DeleteMode)
            Assert.Equal(1, back.tSetting(0).BackupKindFolder)
            Assert.Equal(1, back.tSetting(0).SchduleMode)
            Assert.Equal({"07:05"}, back.tSetting(0).DayOfWeek(0))
            ' Row 1 was never touched and keeps its initialized generation of 3.
            Assert.Equal(3, back.tSetting(1).SaveGeneration)
            ' There is one flag per row: only the desktop row and the folder row were set active.
            Assert.Equal({True, False, False, False, False, False, True}, sources.GetChecked)
        End Using
    End Sub

    ''' <summary>Opens the 予定表 of the desktop row on the method page and answers it.</summary>
    Private Shared Function ScheduleOfDesktop(answer As Action(Of CommonBackupSetting.frmSchedule)) As typSetting
        ' The same settings are built and the page moves to Next2, where the method rows are. The
        ' desktop row's schedule button is clicked while answer handles the dialog.
        Dim main As typSettingMain, file As typSeparateFile
        Dim separate As typSeparateSettings = SourceSettings(main, file)
        Dim sources As New SetBackupFrom.SetBackupFrom
        Using form As Form = Host(sources)
            sources.InitControl(main, separate, file, False)
            ' Only reaching Next2 is checked, so the result of this move is ignored.
            sources.SelectedPage(PageFrom.Next1)
            Assert.True(sources.SelectedPage(PageFrom.Next2))
            Dim row As CommonBackupSetting.CommonBackupSetting = Find(Of CommonBackupSetting.CommonBackupSetting)(sources, "CommonBackupSetting1")
            Using ProgramTests.AnswerDialog(answer)
                Find(Of Button)(row, "btnSchedule").PerformClick()
            End Using
            ' GetData is read inside the Using, while the form and its row control still exist.
            Return row.GetData
        End Using
    End Function

    <Fact>
    Public Sub ScheduleFormResultIsStoredAsWeeksAndDayTimes()
        Dim result As typSetting = ScheduleOfDesktop(
            Sub(dlg)
                Find(Of CheckBox)(dlg, "chkWeek2").Checked = True
                Find(Of CheckBox)(dlg, "chkWeek4").Checked = True
                ' The grid is indexed as column, then row. The column gives the hour, the row the
                ' day and the value the minutes, so column 9, row 1 and "30" become 09:30 in
                ' DayOfWeek(1).
                Find(Of DataGridView)(dlg, "dgvDay")(9, 1).Value = "30"
                Find(Of Button)(dlg, "btnOK").PerformClick()
            End Sub)
        ' Week 1 came in from the setting, weeks 2 and 4 were added: bits 0, 1 and 3.
        Assert.Equal(1 + 2 + 8, result.SchduleMode)
        ' The Sunday 07:05 from the setting survives the dialog beside the new Monday time.
        Assert.Equal({"07:05"}, result.DayOfWeek(0))
        Assert.Equal({"09:30"}, result.DayOfWeek(1))
        ' No time was entered for days 2 to 6, so their lists stay empty.
        For i As Integer = 2 To 6
            Assert.Empty(result.DayOfWeek(i))
        Next
    End Sub

    <Fact>
    Public Sub ScheduleEveryWeekLocksTheSingleWeeksAndStoresAllFive()
        Dim locked As Boolean
        Dim result As typSetting = ScheduleOfDesktop(
            Sub(dlg)
                Find(Of CheckBox)(dlg, "chkEveryWeek").Checked = True
                ' This is read while the dialog is open: checking every week disables the
                ' single-week boxes.
                locked = Not Find(Of CheckBox)(dlg, "chkWeek3").Enabled
                Find(Of Button)(dlg, "btnOK").PerformClick()
            End Sub)
        Assert.True(locked)
        ' 31 has bits 0 to 4 set, which covers weeks 1 to 5.
        Assert.Equal(31, result.SchduleMode)
    End Sub

End Class
