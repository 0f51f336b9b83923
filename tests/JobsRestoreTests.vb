Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AirBackPersonal

''' <summary>
''' Restore, delete and logs on the pages of a shown frmHome (and easy mode's frmEasyRestore), through
''' their own handlers. Two destinations (A with a passphrase and a nickname, B with neither) hold the
''' folder source home/Docs in the agent's layout: &lt;dest&gt;/RI/BACKUP/0/00 and 01 + the source path.
''' The program's state is set as frmStartup's Load sets it, on a temp profile.
''' </summary>
Public Class JobsRestoreTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own uniquely named temp tree, and every path used below lives inside it,
    ''' so Dispose can remove everything with one recursive delete.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "abjr_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this captures the value from before
    ''' New overwrites it, and Dispose puts that value back.
    ''' </summary>
    Private ReadOnly _oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ''' <summary>
    ''' The source path is rooted, and Copy appends it whole to a generation folder, so a backup
    ''' copy mirrors the source's full path.
    ''' </summary>
    Private ReadOnly _source As String = Path.Combine(_dir, "home", "Docs")
    Private ReadOnly _destA As String = Path.Combine(_dir, "destA")
    Private ReadOnly _destB As String = Path.Combine(_dir, "destB")
    Private ReadOnly _log As String = Path.Combine(_dir, "log")
    Private ReadOnly _home As frmHome
    ''' <summary>Answers each modal dialog with _respond; by default it is closed, so an error box fails the test.</summary>
    Private ReadOnly _answer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' The timer reads this field on every tick. A test swaps it just before the click that opens
    ''' dialogs, and the new handler applies from the next tick.
    ''' </summary>
    Private _respond As Action(Of Form) = Sub(f) f.Close()

    Public Sub New()
        ' Set first so that the ApplicationData folder used below, and any profile data the
        ' program writes, resolve inside _dir.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_dir, "config"))
        ' Now: a.txt changed since the backup, ro.txt read-only, no sub folder.
        Put(Path.Combine(_source, "a.txt"), "a now")
        Put(Path.Combine(_source, "ro.txt"), "ro now")
        ' Being read-only makes the overwrite dialog show lblReadonly for this file, which the
        ' first test records as "ro.txt:True".
        File.SetAttributes(Path.Combine(_source, "ro.txt"), FileAttributes.ReadOnly)
        For Each dest As String In {_destA, _destB}
            Put(Path.Combine(Copy(dest, "00"), "a.txt"), "a 00")
            Put(Path.Combine(Copy(dest, "00"), "ro.txt"), "ro 00")
            Put(Path.Combine(Copy(dest, "00"), "sub", "deep", "c.txt"), "c 00")
            ' The empty folder checks that a restore recreates folders that contain no files.
            Directory.CreateDirectory(Path.Combine(Copy(dest, "00"), "empty"))
            Put(Path.Combine(Copy(dest, "01"), "a.txt"), "a 01")
            Put(Path.Combine(Copy(dest, "01"), "old", "x.txt"), "x 01")
        Next

        Dim setPath As String = Path.Combine(_dir, "set")
        Dim main As New typSettingMain
        main.Initialize()
        Dim separates As New List(Of typSeparateSettings)
        For Each dest As String In {_destA, _destB}
            Dim file As New typSeparateFile
            file.Initialize()
            file.BackupToFolder = dest
            ' Count is read before AddSeparateFile, so A gets "0000ABCD_…cfg" and B gets
            ' "0001ABCD_…cfg".
            file.FileName = "000" & main.tSeparateFile.Count & "ABCD_20261215120000.cfg"
            If dest = _destA Then
                file.Nickname = "USB"
                file.IsEncryption = True
                ' The Restore helper types this same "secret" into the passphrase dialog, so it
                ' must match.
                file.PassPhrase = DoEncryptPassphrase("secret")
            End If
            main.AddSeparateFile(file)
            Dim separate As New typSeparateSettings
            separate.Initialize()
            separate.FileName = file.FileName
            separate.SepareteUpdate = 1
            Dim folder As New typSetting
            folder.Initialize(enmBackupKind.FolderAtc)
            folder.IsDoAct = True
            folder.BackupObject.Add(_source)
            ' One flag is added alongside the single source, keeping this list the same length as
            ' BackupObject.
            folder.IsNotRejectTrash.Add(True)
            separate.tSetting.Add(folder)
            separates.Add(separate)
        Next
        Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(setPath, _log)
        Dim msg As String = ""
        For ix As Integer = 0 To 1
            ' Writes the media copy of the settings for destination ix; the indexes 0 and 1 follow
            ' the order the files were added to main.
            Assert.True(rw.WriteMediaSettings(ix, main, separates.ToArray, "RI", Environment.UserName, False, msg))
        Next
        ' Writes the local settings; Read below loads them back into the module's state, as the
        ' program does at start.
        rw.Write(setPath, True, main, separates.ToArray, -1)

        ' As frmStartup's Load: paths, log, settings read back, normal mode (no licence key in the registry).
        Directory.CreateDirectory(_log)
        modAirBack._SetPath = setPath
        modAirBack._LogPath = _log
        modAirBack._TmpPath = Path.Combine(_dir, "tmp")
        modAirBack._TimeOut = 5000
        modAirBack._AccessLog = New AccessLog.AccessLog(_log)
        modAirBack._RdWrSettingFiles = rw
        Assert.True(rw.Read(setPath, True, modAirBack._SettingMain, modAirBack._SettingsSeparate))
        modAirBack._eModeAct = modAirBack.enmModeAct.NORMAL
        ' The profile folder is named after the running executable, which here is the test runner,
        ' and gets its STATUS subfolder in advance.
        Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                               "RI", Path.GetFileNameWithoutExtension(Application.ExecutablePath), "STATUS"))
        ' A Windows Forms timer ticks on the UI thread. ShowDialog keeps pumping messages, so a
        ' tick can answer a modal dialog while the click that opened it is still blocked. The
        ' ToArray snapshot keeps closing forms from changing the collection being enumerated.
        AddHandler _answer.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                         If f.Visible AndAlso f.Modal Then _respond(f)
                                     Next
                                 End Sub
        ' Started before frmHome is created, so any modal dialog shown while it loads is answered
        ' too.
        _answer.Start()
        _home = New frmHome
        _home.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer stops first so no tick acts on forms while they are being disposed.
        _answer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _oldConfig)
        ' Read-only files, ro.txt and the generation-01 a.txt made read-only by the delete test,
        ' are set to normal before the recursive delete.
        For Each f As String In Directory.GetFiles(_dir, "*", SearchOption.AllDirectories)
            File.SetAttributes(f, FileAttributes.Normal)
        Next
        Directory.Delete(_dir, True)
    End Sub

    Private Shared Sub Put(ByVal file As String, ByVal text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
    End Sub

    ''' <summary>Where the agent keeps generation gen of the folder source on dest (LD is area 0).</summary>
    Private Function Copy(ByVal dest As String, ByVal gen As String) As String
        ' String concatenation, not Path.Combine: a rooted second argument would make Path.Combine
        ' drop dest. For example dest/RI/BACKUP/0/00 joined with <_dir>/home/Docs becomes
        ' dest/RI/BACKUP/0/00<_dir>/home/Docs.
        Return Path.Combine(dest, "RI", "BACKUP", "0", gen) & _source
    End Function

    ''' <summary>The passphrase of A, the overwrite prompts (recorded as name:read-only), OK to the rest.</summary>
    Private Shared Sub Restore(ByVal f As Form, ByVal prompts As List(Of String))
        If TypeOf f Is dlgInputPassPhrase Then
            DirectCast(f, dlgInputPassPhrase).txtPassphrese.Text = "secret"
            DirectCast(f, dlgInputPassPhrase).OK_Button.PerformClick()
        ElseIf TypeOf f Is dlgOverWrite Then
            ' Records the file label and whether the read-only label is visible, then answers Yes
            ' so the overwrite goes ahead.
            prompts.Add(DirectCast(f, dlgOverWrite).lblFileName.Text & ":" & DirectCast(f, dlgOverWrite).lblReadonly.Visible)
            DirectCast(f, dlgOverWrite).btnYes.PerformClick()
        Else
            ' Any other modal form ends with OK, which closes it.
            f.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>Presses the list at its item, then double-clicks, as a user does.</summary>
    Private Shared Sub DoubleClick(ByVal list As ListView, ByVal index As Integer)
        ' The offset puts the point inside the item's bounds, so the mouse-down selects that item
        ' before the double-click opens it.
        Dim at As Point = list.Items(index).Bounds.Location + New Size(8, 4)
        ' The handlers are protected, so they are reached through reflection; Invoke on Control's
        ' method dispatches to the ListView's override.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0)})
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {EventArgs.Empty})
    End Sub

    Private Sub OpenFolderNode()
        _home.btnRestore.PerformClick()
        ' Nodes(key) finds the child node whose Name is "FolderAtc" under the first root.
        _home.TreeViewRestore.SelectedNode = _home.TreeViewRestore.Nodes(0).Nodes(enmBackupKind.FolderAtc.ToString)
    End Sub

    <Fact>
    Public Sub RestoringAFolderSourceToItsPlaceAsksForThePassphraseAndForEachExistingFile()
        OpenFolderNode()
        Assert.Equal(_destA & " (USB)", _home.cmbSelBackupSet.Text)
        ' The restore list shows the source with a trailing folder slash, as AddFolderSlash gives
        ' it.
        Assert.Equal(AddFolderSlash(_source), _home.ListViewRestore2.Items(0).Text)
        _home.ListViewRestore2.Items(0).Checked = True
        ' The first restore option is the one this test expects to restore to the original place.
        _home.rdbRestoreSelect1.Checked = True
        Dim prompts As New List(Of String)
        _respond = Sub(f) Restore(f, prompts)
        _home.btnDoRestore.PerformClick()

        Assert.Equal("a 00", File.ReadAllText(Path.Combine(_source, "a.txt")))
        Assert.Equal("ro 00", File.ReadAllText(Path.Combine(_source, "ro.txt")))
        Assert.Equal("c 00", File.ReadAllText(Path.Combine(_source, "sub", "deep", "c.txt")))
        Assert.True(Directory.Exists(Path.Combine(_source, "empty")))
        ' The order of the prompts is not fixed, so they are sorted. c.txt is not asked about
        ' because sub does not exist in the source now.
        Assert.Equal({"a.txt:False", "ro.txt:True"}, prompts.OrderBy(Function(p) p).ToArray)
        ' The restore status counts the folder source under LN (any folder): 4 folders and 3 files.
        Assert.Equal("7,0", modCommon.ReadStringFromIni(Path.Combine(_log, "rt_" & Now.ToString("yyyyMMdd") & ".status"), _destA, "LN"))
    End Sub

    <Fact>
    Public Sub AnOlderGenerationIsOpenedAndItsFolderAndFileRestoredToTheirPlace()
        OpenFolderNode()
        ' The second set is destination B, so no passphrase is asked. The node is selected again
        ' after the change, and Next steps to generation 01, labelled one generation back.
        _home.cmbSelBackupSet.SelectedIndex = 1
        _home.TreeViewRestore.SelectedNode = _home.TreeViewRestore.Nodes(0).Nodes(enmBackupKind.FolderAtc.ToString)
        _home.btnPanel4Next.PerformClick()
        Assert.Equal("1世代前", _home.lblGeneration.Text)
        DoubleClick(_home.ListViewRestore2, 0)
        ' The listing puts folders before files.
        Assert.Equal({"old", "a.txt"}, _home.ListViewRestore1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        ' Into old and up again.
        DoubleClick(_home.ListViewRestore1, 0)
        Assert.Equal({"x.txt"}, _home.ListViewRestore1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        _home.btnUpperFolder.PerformClick()
        Assert.Equal(2, _home.ListViewRestore1.Items.Count)

        ' Selecting all restores both items: a.txt exists and is overwritten after a prompt, while
        ' old/x.txt is new and is written without one.
        _home.btnSelectAll.PerformClick()
        _home.rdbRestoreSelect1.Checked = True
        Dim prompts As New List(Of String)
        _respond = Sub(f) Restore(f, prompts)
        _home.btnDoRestore.PerformClick()
        Assert.Equal("a 01", File.ReadAllText(Path.Combine(_source, "a.txt")))
        Assert.Equal("x 01", File.ReadAllText(Path.Combine(_source, "old", "x.txt")))
        Assert.Equal({"a.txt:False"}, prompts.ToArray)

        ' Up out of the source: the list of sources again.
        _home.btnUpperFolder.PerformClick()
        ' Going up from the source's root leaves the folder listing and shows the list of sources
        ' again.
        Assert.True(_home.ListViewRestore2.Visible)
    End Sub

    <Fact>
    Public Sub EasyRestorePutsTheCheckedFolderSourceUnderTheChosenFolder()
        Dim target As String = Path.Combine(_dir, "out")
        Using easy As New frmEasyRestore
            easy.Show()
            easy.txtFolderPath.Text = target
            _respond = Sub(f) Restore(f, New List(Of String))
            easy.btnAction.PerformClick()
        End Using
        ' The source's path without its root, under the chosen folder.
        Dim copyOf As String = Path.Combine(target, _source.TrimStart("/"c))
        Assert.Equal("a 00", File.ReadAllText(Path.Combine(copyOf, "a.txt")))
        Assert.Equal("c 00", File.ReadAllText(Path.Combine(copyOf, "sub", "deep", "c.txt")))
    End Sub

    <Fact>
    Public Sub DeletingAGenerationOfASourceKeepsReadOnlyFilesUnlessAllIsChosen()
        ' A read-only file in A's generation 01 makes the delete show dlgDeleteReadonly.
        File.SetAttributes(Path.Combine(Copy(_destA, "01"), "a.txt"), FileAttributes.ReadOnly)
        OpenFolderNode()
        _home.btnPanel4Next.PerformClick()
        ' The second pass works on what the first left behind. The first removes x.txt and old;
        ' the second removes a.txt and Docs. Each pass therefore reports one file and one folder.
        For Each keepReadOnly As Boolean In {True, False}
            _home.ListViewRestore2.Items(0).Checked = True
            Dim counts As String = ""
            _respond = Sub(f)
                           If TypeOf f Is dlgDeleteReadonly Then
                               If keepReadOnly Then DirectCast(f, dlgDeleteReadonly).btnPart.PerformClick() Else DirectCast(f, dlgDeleteReadonly).btnAll.PerformClick()
                           Else
                               ' The counts are read from the result dialog before it closes.
                               If TypeOf f Is dlgResult Then counts = DirectCast(f, dlgResult).lblOkF.Text & "/" & DirectCast(f, dlgResult).lblOkD.Text
                               f.Close()
                           End If
                       End Sub
            _home.btnDoDelete.PerformClick()
            ' Deleted: x.txt and old; with all, the read-only a.txt and then the emptied Docs.
            Assert.Equal("1/1", counts)
            Assert.Equal(keepReadOnly, File.Exists(Path.Combine(Copy(_destA, "01"), "a.txt")))
            Assert.Equal(keepReadOnly, Directory.Exists(Copy(_destA, "01")))
        Next
        ' Generation 00 of A and destination B are untouched: only the chosen generation on the
        ' chosen destination is deleted.
        Assert.True(File.Exists(Path.Combine(Copy(_destA, "00"), "a.txt")))
        Assert.True(File.Exists(Path.Combine(Copy(_destB, "01"), "a.txt")))
    End Sub

    <Fact>
    Public Sub TheLogPagesShowEachDestinationsStatusByDayAndTheDetailOfARow()
        ' As the agent and RestoreOrDelete write them.
        Dim today As String = Now.ToString("yyyyMMdd"), yesterday As String = Now.AddDays(-1).ToString("yyyyMMdd")
        ' Status files are ini-like: the section is the destination and the key is the kind.
        ' Today's backup has LN, and yesterday's has DT and LN.
        File.WriteAllText(Path.Combine(_log, "bk_" & today & ".status"), "[" & _destA & "]" & vbCrLf & "LN=3,1,2026/12/16 03:00" & vbCrLf)
        File.WriteAllText(Path.Combine(_log, "bk_" & yesterday & ".status"), "[" & _destA & "]" & vbCrLf & "DT=5,0," & vbCrLf & "LN=2,0," & vbCrLf)
        File.WriteAllText(Path.Combine(_log, "rt_" & today & ".status"), "[" & _destB & "]" & vbCrLf & "LN=4,0" & vbCrLf)
        ' A tab-separated row holding the destination, the file name and the full path; the
        ' viewer's lookup reads this row.
        Dim logLine As String = String.Join(vbTab, {Now.ToString("yyyy/MM/dd HH:mm:ss"), "LD", "3", _destA, "gone.txt", "AirBackAgent", "Backup", "0001", "0000", "00003", "USB", Path.Combine(_source, "gone.txt"), ""})
        File.WriteAllText(Path.Combine(_log, "bk_LN_" & today & ".log"), logLine & vbCrLf)

        ' The tray's log item opens the backup status page.
        _home.ClickBtnLog()
        Assert.Equal({_destA & " (USB)", _destB}, _home.TabControlLogBk.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray)
        Dim grid As DataGridView = _home.TabControlLogBk.TabPages(0).Controls.OfType(Of UserStatusMonitor).First.dgvStatusBackup
        ' The grid is re-read on each call so that it reflects the day shown after Prev or Next.
        ' For example today's LN=3,1 appears as 任意のフォルダ=3,1.
        Dim rows As Func(Of String) = Function() String.Join(" ", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(2).Value & "," & r.Cells(3).Value))
        Assert.Equal("任意のフォルダ=3,1", rows())
        _home.btnPanel7Prev.PerformClick()
        Assert.Equal("デスクトップ=5,0 任意のフォルダ=2,0", rows())
        ' Back to today, so the detail button below reads today's log.
        _home.btnPanel7Next.PerformClick()

        ' The detail button of the row: the viewer lists the day's failures of that kind.
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(4, 0)})
        Dim viewer As frmDispLog = Application.OpenForms.OfType(Of frmDispLog).Single
        Dim deadline As Date = Now.AddSeconds(10)
        ' The viewer's list may still be empty when the form appears, so messages are pumped for
        ' up to 10 seconds until it fills.
        Do While viewer.ListViewLog.Items.Count = 0 AndAlso Now < deadline
            Application.DoEvents()
        Loop
        Assert.Equal("gone.txt", viewer.ListViewLog.Items(0).SubItems(2).Text)

        _home.btnLogKind2.PerformClick()
        ' The restore status was written only for B, which sits on the second tab; its LN=4,0
        ' shows 4 in column 2.
        Dim restoreGrid As DataGridView = _home.TabControlLogRt.TabPages(1).Controls.OfType(Of UserStatusMonitor).First.dgvStatusBackup
        Assert.Equal("任意のフォルダ", restoreGrid(0, 0).Value)
        Assert.Equal("4", restoreGrid(2, 0).Value)

        _home.btnLogKind3.PerformClick()
        ' The operations page lists entries written during the run. Trim removes padding around
        ' the text.
        Assert.Contains("ノーマル画面表示", _home.ListViewPanel9.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text.Trim))
    End Sub
End Class
