Imports System.IO
Imports CommonVB
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AccessLog.AccessLog

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "バックアップ設定パネル"
    ''' <summary>
    ''' One tab and one SetBackupFrom control per destination, filled from its sources (an
    ''' initialised set when none were saved yet).
    ''' </summary>
    Private Sub SetPanelBackupFrom(ByRef SetBackupFrom As List(Of Global.SetBackupFrom.SetBackupFrom), _
                                   ByVal SeparateFile As List(Of typSeparateFile), _
                                   ByVal SettingsSeparate() As typSeparateSettings)
        ' The ByRef list gains one control per destination, in SeparateFile order. List index ix,
        ' tab ix and SettingsSeparate(ix) therefore refer to the same destination. A missing or
        ' short SettingsSeparate falls back to an initialised set, and a missing SeparateFile adds
        ' nothing. Errors are logged and rethrown as ApplicationException with the method name
        ' appended.
        Try
            If SeparateFile Is Nothing Then Exit Sub
            ' Layout is suspended while several tabs and controls are added, and resumed once
            ' after the loop.
            Me.SuspendLayout()
            For ix As Integer = 0 To SeparateFile.Count - 1
                Dim tSeparate As typSeparateSettings
                If SettingsSeparate IsNot Nothing AndAlso ix < SettingsSeparate.Length AndAlso SettingsSeparate(ix).tSetting IsNot Nothing Then
                    tSeparate = SettingsSeparate(ix)
                Else
                    tSeparate = New typSeparateSettings
                    tSeparate.Initialize()
                End If

                ' The tab title is the destination folder followed by whatever PlusNickName
                ' returns for the nickname.
                Dim t1 As New TabPage(SeparateFile(ix).BackupToFolder & PlusNickName(SeparateFile(ix).Nickname))
                t1.BackColor = Color.WhiteSmoke
                Me._TabPageManagerFrom.AddTabPage(t1)

                Dim sbf As New Global.SetBackupFrom.SetBackupFrom
                ' The control stays hidden while it is added and initialised, and is shown only
                ' after moving into its tab.
                sbf.Visible = False
                SetBackupFrom.Add(sbf)
                Me.Controls.Add(sbf)
                ' The last argument tells InitControl whether the form runs in LITE mode.
                sbf.InitControl(_SettingMain, tSeparate, SeparateFile(ix), _eModeAct = enmModeAct.LITE)
                ' Index Length - 1 is the page added above, because each pass appends one page.
                sbf.Parent = Me._TabPageManagerFrom(_TabPageManagerFrom.Length - 1)
                sbf.Left = 8
                sbf.Top = 6
                sbf.Visible = True
            Next
            Me.ResumeLayout()
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & ControlChars.CrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>Adds the tab and the SetBackupTo control of a new destination.</summary>
    Private Sub AddTabForBackupTo()
        ' Adds a "新規追加" tab with a SetBackupTo control opened on its Add1 page. It is initialised
        ' with the shared drive list and _TimeOut, then placed at 8,6 in the new page. The new tab
        ' is then selected so the user lands on it. Errors are logged and rethrown like
        ' SetPanelBackupFrom.
        Try
            Dim t1 As New TabPage("新規追加")
            t1.BackColor = Color.WhiteSmoke
            Me._TabPageManagerTo.AddTabPage(t1)

            Dim sbt1 As New Global.SetBackupTo.SetBackupTo
            sbt1.Visible = False
            _SetBackupTo.Add(sbt1)
            Me.Controls.Add(sbt1)
            With sbt1
                .InitControl(CommonVB.SingletonDrives.GetInstance(), _TimeOut, True, False)
                .Parent = Me._TabPageManagerTo(_TabPageManagerTo.Length - 1)
                .SelectedPage(Global.SetBackupTo.SetBackupTo.enmPage.Add1, False)
                .Left = 8
                .Top = 6
                .Visible = True
            End With
            Me.TabBackupTo.SelectedIndex = Me.TabBackupTo.TabPages.Count - 1
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & ControlChars.CrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' False when an enabled source of the destination uses "日にち指定する" without a week or a
    ''' time in its schedule.
    ''' </summary>
    Private Function CheckSchedule(ByVal index As Integer) As Boolean
        ' Reads the current control data through GetData, so unsaved edits are checked. Disabled
        ' sources are skipped. The method field depends on the kind, and only method 1 is checked.
        ' For example, an enabled folder source with BackupKindFolder = 1 fails when SchduleMode
        ' is 0, or when DayOfWeek is Nothing or holds only Nothing or empty entries.
        For Each t As typSetting In _SetBackupFrom(index).GetData.tSetting
            If Not t.IsDoAct Then Continue For
            Dim method As Integer
            Select Case t.BackupKind
                Case enmBackupKind.Mailer
                    method = t.BackupKindMailer
                Case enmBackupKind.Browser
                    method = t.BackupKindBrowser
                Case Else
                    method = t.BackupKindFolder
            End Select
            If method <> 1 Then Continue For
            If t.SchduleMode = 0 Then Return False
            If t.DayOfWeek Is Nothing OrElse Not t.DayOfWeek.Any(Function(d) d IsNot Nothing AndAlso d.Count > 0) Then Return False
        Next
        Return True
    End Function
#End Region

#Region "オプション"
    ''' <summary>Common options (exclusions, generations, FAT time stamps, mail work folder).</summary>
    Private Sub SetCommon1Data()
        ' Reloads the common-1 controls from _SettingMain, _TmpPath and the first source, then
        ' clears slot 0. Both radio buttons are set explicitly, and a Nothing RejectExtName leaves
        ' the list empty.
        chkBoxRejectHide.Checked = _SettingMain.IsRejectHideFile
        rdbGeneration1.Checked = _SettingMain.IsOneGeneration
        rdbGeneration2.Checked = Not _SettingMain.IsOneGeneration
        ListBoxExt.Items.Clear()
        If _SettingMain.RejectExtName IsNot Nothing Then
            For Each ext As String In _SettingMain.RejectExtName
                ListBoxExt.Items.Add(ext)
            Next
        End If
        txtAddExt.Text = ""
        txtMailTmpPath.Text = _TmpPath
        ' btnOnPanel5_Click writes the FAT flag into every source, so the first one stands for
        ' all.
        Dim first As typSetting = FirstSetting()
        chkBoxTimeStampFAT.Checked = first.TimeStampFAT
        _isOptionChanged(0) = False
    End Sub

    ''' <summary>Security password and backup file icon.</summary>
    Private Sub SetCommon2Data()
        ' Empties the password boxes and shows the icon for the current RelationExt, using the
        ' same call as the icon Cancel. Both flags of this tab, slots 1 and 2, are cleared.
        txtOldPassword.Text = ""
        txtNewPassword.Text = ""
        txtNewPasswordR.Text = ""
        picCurrentIcon.Image = GetIconImage(_SettingMain.RelationExt, My.Resources.AirBackIcon.ToBitmap, True)
        _isOptionChanged(1) = False
        _isOptionChanged(2) = False
    End Sub

    ''' <summary>Performance and log settings.</summary>
    Private Sub SetCommon3Data()
        txtSaveLogPath.Text = _LogPath
        ' Assigning an out-of-range Value to a NumericUpDown or TrackBar throws
        ' ArgumentOutOfRangeException, so stored values are clamped first. A stored 45 with
        ' Maximum 30 shows 30.
        nudSaveInterval.Value = Math.Min(nudSaveInterval.Maximum, Math.Max(nudSaveInterval.Minimum, _SettingMain.SaveLogInterval))
        TrackBarLv.Value = Math.Min(TrackBarLv.Maximum, Math.Max(TrackBarLv.Minimum, _LogLv))
        Dim first As typSetting = FirstSetting()
        ' Speed and auto-completer are stored through CUShort by btnOnPanel7_Click and are read
        ' back from the first source.
        TrackBarSpeed.Value = Math.Min(TrackBarSpeed.Maximum, Math.Max(TrackBarSpeed.Minimum, CInt(first.BackupSpeed)))
        TrackBarAutoCompleter.Value = Math.Min(TrackBarAutoCompleter.Maximum, Math.Max(TrackBarAutoCompleter.Minimum, CInt(first.AutoCompleter)))
        _isOptionChanged(3) = False
    End Sub

    ''' <summary>The first stored source; the performance options are the same in every one.</summary>
    Private Function FirstSetting() As typSetting
        ' Returns the first element of the first destination whose tSetting is non-empty, skipping
        ' Nothing or empty lists. With none, a new setting initialised as Desktop supplies the
        ' defaults.
        If _SettingsSeparate IsNot Nothing Then
            For Each sep As typSeparateSettings In _SettingsSeparate
                If sep.tSetting IsNot Nothing AndAlso sep.tSetting.Count > 0 Then Return sep.tSetting(0)
            Next
        End If
        Dim t As New typSetting
        t.Initialize(enmBackupKind.Desktop)
        Return t
    End Function
#End Region

#Region "ログ"
    ''' <summary>
    ''' Builds one status tab per destination for the backup or restore log page and shows today.
    ''' </summary>
    Private Sub PrepareLogBackupOrRestore(ByVal eLogMode As enmLogMode)
        ' The mode picks the tab control and day combo. Destinations without stored settings get
        ' no tab, so tab positions can differ from destination indexes. Each monitor's Tag holds
        ' its destination folder, which DispLogBackupOrRestore passes back to SetData.
        Dim tabLog As TabControl = If(eLogMode = enmLogMode.Backup, TabControlLogBk, TabControlLogRt)
        Dim cmbDay As ComboBox = If(eLogMode = enmLogMode.Backup, cmbPanel7SelectDay, cmbPanel8SelectDay)
        Dim monitors As New List(Of UserStatusMonitor)
        tabLog.TabPages.Clear()
        If _SettingMain.tSeparateFile IsNot Nothing Then
            For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                If _SettingsSeparate Is Nothing OrElse ix >= _SettingsSeparate.Length OrElse _SettingsSeparate(ix).tSetting Is Nothing Then Continue For
                Dim tSepFile As typSeparateFile = _SettingMain.tSeparateFile(ix)
                Dim page As New TabPage(tSepFile.BackupToFolder & PlusNickName(tSepFile.Nickname))
                Dim monitor As New UserStatusMonitor(eLogMode, tSepFile.BackupToFolder, tSepFile.Nickname, _SettingsSeparate(ix).tSetting, _TimeOut)
                monitor.Tag = tSepFile.BackupToFolder
                monitor.DispRowHeader()
                page.Controls.Add(monitor)
                tabLog.TabPages.Add(page)
                monitors.Add(monitor)
            Next
        End If
        ' The monitor array must be stored before SetLogDays. Selecting today raises
        ' SelectedIndexChanged, which draws through this array. Stored later, the event would find
        ' Nothing or the previous monitors.
        If eLogMode = enmLogMode.Backup Then
            _StatusMonitorBk = monitors.ToArray
            SetLogDays(cmbDay, btnPanel7Prev, btnPanel7Next)
        Else
            _StatusMonitorRt = monitors.ToArray
            SetLogDays(cmbDay, btnPanel8Prev, btnPanel8Next)
        End If
    End Sub

    ''' <summary>
    ''' Only the day list is prepared. Selecting today makes the panel 9 combo handler draw the log.
    ''' </summary>
    Private Sub PrepareLogOperation()
        SetLogDays(cmbPanel9SelectDay, btnPanel9Prev, btnPanel9Next)
    End Sub

    ''' <summary>
    ''' Lists the days whose logs are kept, newest first, and selects today, which shows it.
    ''' </summary>
    Private Sub SetLogDays(ByVal cmbDay As ComboBox, ByVal btnPrev As Button, ByVal btnNext As Button)
        ' Lists SaveLogInterval days, newest first, and always at least today. Interval 3 gives
        ' today, yesterday and the day before. Interval 0 or a negative value gives only today.
        ' Setting index 0 raises SelectedIndexChanged, which draws today.
        cmbDay.Items.Clear()
        For ix As Integer = 0 To Math.Max(1, _SettingMain.SaveLogInterval) - 1
            cmbDay.Items.Add(Today.AddDays(-ix).ToString("yyyy/MM/dd"))
        Next
        ' Older is enabled only when an older day exists. Newer starts disabled because today is
        ' selected.
        btnPrev.Enabled = cmbDay.Items.Count > 1
        btnNext.Enabled = False
        cmbDay.SelectedIndex = 0
    End Sub

    Private Sub DispLogBackupOrRestore(ByVal eLogMode As CommonFunc.enmLogMode, ByVal dtDisp As Date)
        Try
            ' Each monitor reloads for dtDisp using the folder kept in its Tag. Before the page is
            ' prepared the array is Nothing and nothing is drawn.
            Dim monitors() As UserStatusMonitor = If(eLogMode = enmLogMode.Backup, _StatusMonitorBk, _StatusMonitorRt)
            If monitors Is Nothing Then Exit Sub
            For Each monitor As UserStatusMonitor In monitors
                monitor.SetData(eLogMode, dtDisp, monitor.Tag.ToString)
            Next
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>One day older; btnPrev and btnNext follow the position in the list.</summary>
    Private Sub ProcCommPrev(ByVal btnPrev As Button, ByVal btnNext As Button, ByVal cmbDay As ComboBox)
        ' Higher indexes are older days. For 3 items with index 1 selected, index becomes 2, Prev
        ' turns off and Next turns on. The index change raises SelectedIndexChanged, which redraws
        ' the page.
        If cmbDay.SelectedIndex < cmbDay.Items.Count - 1 Then cmbDay.SelectedIndex += 1
        btnPrev.Enabled = cmbDay.SelectedIndex < cmbDay.Items.Count - 1
        btnNext.Enabled = cmbDay.SelectedIndex > 0
    End Sub

    ''' <summary>One day newer.</summary>
    Private Sub ProcCommNext(ByVal btnNext As Button, ByVal btnPrev As Button, ByVal cmbDay As ComboBox)
        ' This mirrors ProcCommPrev but takes btnNext first, so callers pass the buttons in that
        ' order. From index 1 it moves to 0, which turns Next off.
        If cmbDay.SelectedIndex > 0 Then cmbDay.SelectedIndex -= 1
        btnNext.Enabled = cmbDay.SelectedIndex > 0
        btnPrev.Enabled = cmbDay.SelectedIndex < cmbDay.Items.Count - 1
    End Sub
#End Region

#Region "リストア"
    ''' <summary>Shows the restore tree of destination index and the newest generation.</summary>
    Private Sub DispPanel4(ByVal index As Integer)
        ' index is a destination index into _SettingsSeparate. Both lists are emptied, the
        ' generation controls are reset, and the tree is rebuilt fully expanded with
        ' ListViewRestore1 in front.
        ListViewRestore1.Items.Clear()
        ListViewRestore2.Items.Clear()
        ListViewRestore1.Visible = True
        ListViewRestore1.Enabled = True
        ListViewRestore2.Visible = False
        ListViewRestore2.Enabled = False
        lblFolderKeep.Text = ""
        lblHit.Text = ""
        ResetControlGeneration()
        lblCntGen.Text = "0"
        btnReleaseKey.Enabled = False
        DispTreeView(TreeViewRestore, ImageListForTreeView, _SettingsSeparate(index), True, False, False)
        TreeViewRestore.ExpandAll()
        btnPanel4Search.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows what the selected node holds in the current generation: the files of a fixed folder
    ''' in ListViewRestore1, or the mailers, browsers or folders in ListViewRestore2. gen and
    ''' folder receive what SetBackupGeneration scans: 0 (LD) for the folders, the mail slot for
    ''' mail, otherwise -1 and the base folder of the node's area.
    ''' </summary>
    Private Sub DispListViewRestore(ByVal node As TreeNode, ByRef gen As Integer, ByRef folder As String)
        ' cmbSetHide holds, at the same position as cmbSelBackupSet, the destination index as
        ' text. node.Name is compared with enum names. An unknown node clears both lists and
        ' leaves gen and folder as the caller passed them.
        If node Is Nothing OrElse cmbSelBackupSet.SelectedIndex < 0 Then Exit Sub
        Dim dest As String = _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder
        Dim kind As enmRX77SourceType = enmRX77SourceType.None
        Select Case node.Name
            Case enmBackupKind.Desktop.ToString
                kind = enmRX77SourceType.DT
            Case enmBackupKind.MyDocuments.ToString
                kind = enmRX77SourceType.MD
            Case enmBackupKind.MyMusic.ToString
                kind = enmRX77SourceType.MM
            Case enmBackupKind.MyPictures.ToString
                kind = enmRX77SourceType.MP
            Case enmBackupKind.Mailer.ToString, enmBackupKind.Browser.ToString
                ' Mailer gives the integer value of enmBackupKind.Mailer and Browser gives -1.
                gen = If(node.Name = enmBackupKind.Mailer.ToString, CInt(enmBackupKind.Mailer), -1)
                ' folder is changed only when the node has children, and it is based on the first
                ' child's source type.
                If node.Nodes.Count > 0 Then folder = GetTargetBase(ChgRx77SourceType(node.Nodes(0).Name), dest)
                DispNodes(GetGenerationString(), node, ListViewRestore2, "")
                Exit Sub
            Case enmBackupKind.FolderAtc.ToString
                gen = CInt(enmRX77SourceType.LD)
                folder = ""
                DispNodes(GetGenerationString(), node, ListViewRestore2, "")
                Exit Sub
            Case Else
                ListViewRestore1.Items.Clear()
                ListViewRestore2.Items.Clear()
                Exit Sub
        End Select
        ' The four fixed folders end here. Their files are listed from the base folder of that
        ' area in the current generation.
        gen = -1
        folder = GetTargetBase(kind, dest)
        lblHit.Text = ""
        ' The generation text is joined by plain concatenation, with no separator added between
        ' base and generation.
        DispFileAndFolder(GetGenerationString(), node.Name, folder & GetGenerationString(), ListViewRestore1, "")
    End Sub

    ''' <summary>
    ''' Lists the children of a mail, browser or folder node in ListViewRestore2. Tag holds the
    ''' mailer or browser key, or for a folder the folder of its copy in generation gen.
    ''' </summary>
    Private Sub DispNodes(ByVal gen As String, ByVal node As TreeNode, ByVal ListViewTmp As ListView, ByVal strExtract As String)
        ' For folder sources, colons and leading slashes are stripped from the child name.
        ' "C:\Data" becomes "C\Data", so Path.Combine appends it under the generation folder
        ' instead of returning the rooted path unchanged.
        Dim dest As String = _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder
        ListViewTmp.Items.Clear()
        For Each child As TreeNode In node.Nodes
            Dim item As ListViewItem
            If node.Name = enmBackupKind.FolderAtc.ToString Then
                item = ListViewTmp.Items.Add(AddFolderSlash(child.Name))
                item.Tag = Path.Combine(GetTargetBase(GetDriveKind(child.Name), dest) & gen, child.Name.Replace(":", "").TrimStart("\"c, "/"c))
            Else
                item = ListViewTmp.Items.Add(child.Text)
                item.Tag = child.Name
            End If
        Next
        ' ListViewRestore1 is always hidden here, and the list that was filled is shown.
        ListViewRestore1.Visible = False
        ListViewRestore1.Enabled = False
        ListViewTmp.Visible = True
        ListViewTmp.Enabled = True
    End Sub

    ''' <summary>
    ''' Lists the folders and files of a folder of the backup in ListViewTmp: a folder's Tag is its
    ''' full path (double click opens it), a file's Tag its name. lblFolderKeep keeps the folder.
    ''' </summary>
    Private Sub DispFileAndFolder(ByVal gen As String, ByVal kindName As String, ByVal folder As String, ByVal ListViewTmp As ListView, ByVal strExtract As String)
        ' lblFolderKeep is set even when the folder does not exist. In that case the list is shown
        ' empty.
        ListViewTmp.BeginUpdate()
        ListViewTmp.Items.Clear()
        lblFolderKeep.Text = folder.TrimEnd("\"c, "/"c)
        If Directory.Exists(folder) Then
            ' Rows as the source lists show them (CommonFunc.AddItemToListView); Tag as above.
            Dim dirs() As String = Directory.GetDirectories(folder)
            Dim files() As String = Directory.GetFiles(folder)
            ' The array is sized for every entry. AddItemToListView advances index only when it
            ' adds an item, and the array is then trimmed to index items. With nothing added,
            ' ReDim to -1 leaves an empty array.
            Dim items(dirs.Length + files.Length - 1) As ListViewItem
            Dim iconHandles As New List(Of IntPtr)
            Dim index As Integer = 0
            ' The icon list is emptied first so the icons added for this folder start from a fresh
            ' list.
            ImageListForIcon.Images.Clear()
            For Each d As String In dirs
                If AddItemToListView(False, d, Directory.GetLastWriteTime(d), items, ImageListForIcon, iconHandles, index) Then items(index - 1).Tag = d
            Next
            For Each f As String In files
                If AddItemToListView(False, f, File.GetLastWriteTime(f), items, ImageListForIcon, iconHandles, index) Then items(index - 1).Tag = Path.GetFileName(f)
            Next
            ReDim Preserve items(index - 1)
            ListViewTmp.Items.AddRange(items)
        End If
        ListViewTmp.EndUpdate()
        ListViewRestore2.Visible = False
        ListViewRestore2.Enabled = False
        ListViewTmp.Visible = True
        ListViewTmp.Enabled = True
    End Sub

    ''' <summary>Keeps where a list was pressed: its double click opens the item there.</summary>
    Private Sub ListViewRestore_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListViewRestore1.MouseDown, ListViewRestore2.MouseDown
        _ListViewHitPoint = e.Location
    End Sub

    ''' <summary>
    ''' Slot of the folder source whose path is folder, or the folder shown in lblHit when folder
    ''' is ""; -1 when there is none.
    ''' </summary>
    Private Function GetFolderSettingIndex(ByVal folder As String) As Integer
        ' Folder sources are searched from slot 6 of the current destination, and the first match
        ' wins. Trailing slashes are ignored on both sides, so "D:\Work\" matches "D:\Work".
        If folder = "" Then folder = lblHit.Text
        Dim tSetting As List(Of typSetting) = _SettingsSeparate(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).tSetting
        For ix As Integer = 6 To tSetting.Count - 1
            If tSetting(ix).BackupObject.Count > 0 AndAlso tSetting(ix).BackupObject(0).TrimEnd("\"c, "/"c) = folder.TrimEnd("\"c, "/"c) Then Return ix
        Next
        Return -1
    End Function
#End Region

End Class
