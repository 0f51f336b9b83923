''' <summary>
''' A settings panel for choosing backup sources, with six fixed child controls
''' (CommonBackupSetting1 to 6) and a list of child controls for added folders. InitControl must run
''' before anything else, because it clones the settings, fills the fixed controls by BackupKind and
''' creates the folder list. The add and delete dialogs report back through SendFolderPath events.
''' Added folders get a new entry and control, while deleted ones are only flagged and stay in the
''' list. GetChecked and GetData skip flagged controls, SelectedPage moves every child to one of
''' five pages, and SetChanged and GetChanged track unsaved edits across the panel and every child.
''' </summary>
Public Class SetBackupFrom
    ''' <summary>
    ''' Each value indexes StrLblVar and StrExplanation and is passed as SelectedIndex to every
    ''' child, so the order must match those five-element arrays.
    ''' </summary>
    Public Enum enmPage
        Next1
        Next2
        Next3
        Next4
        Next5
    End Enum

    Private StrLblVar() As String = {"バックアップするファイルとフォルダの設定", "バックアップ方式の設定", "世代保存の設定", "削除方式の設定", "ファイルアイコンの設定"}
    ''' <summary>
    ''' The first two entries are empty, so the explanation label stays blank on pages Next1 and
    ''' Next2.
    ''' </summary>
    Private StrExplanation() As String = {"",
        "",
        "上書き保存する前の古いファイルを何世代保存するか設定してください。",
        "バックアップ元ファイルを削除したときに、バックアップ先から削除するか選択してください。",
        "バックアップ先ファイルのアイコンを変更できます。"} ' 説明

    ''' <summary>
    ''' WithEvents lets SendFolderPath be handled here; a fresh dialog is assigned on each button
    ''' click.
    ''' </summary>
    Private WithEvents _frmAddFolder As frmAddFolder    'フォームバックアップフォルダ追加

    Private WithEvents _frmDelFolder As frmDelFolder '削除する任意のフォルダを選択

    ''' <summary>
    ''' The settings below are clones taken in InitControl; the add handler appends folder entries
    ''' to _tSeparateSetting, and the delete handler never removes them.
    ''' </summary>
    Private _tMainSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    Private _tSeparateSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    Private _tSeparateFile As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile
    ''' <summary>
    ''' Created in InitControl, so SetChanged, GetChanged, GetChecked, GetData and the handlers need
    ''' InitControl to have run first.
    ''' </summary>
    Private _CommonBackupSetting As List(Of CommonBackupSetting.CommonBackupSetting)

    Private _RelationExt As String = ""

    ''' <summary>
    ''' Set by the add and delete handlers and cleared only by SetChanged.
    ''' </summary>
    Private _Changed As Boolean = False '変更しているかのフラグ
    Private _isLite As Boolean = False 'Liteかな?

    ''' <summary>
    ''' Marks the current state as saved by clearing this flag and the flag of every child, deleted
    ''' folder controls included.
    ''' </summary>
    Public Sub SetChanged()
        _Changed = False
        _CommonBackupSetting1.SetChanged()
        _CommonBackupSetting2.SetChanged()
        _CommonBackupSetting3.SetChanged()
        _CommonBackupSetting4.SetChanged()
        _CommonBackupSetting5.SetChanged()
        _CommonBackupSetting6.SetChanged()

        Dim i As Integer
        For i = 0 To _CommonBackupSetting.Count - 1
            _CommonBackupSetting(i).SetChanged()
        Next

    End Sub

    ''' <summary>
    ''' True when this panel or any child reports a change; deleted folder controls are still asked.
    ''' </summary>
    Public ReadOnly Property GetChanged() As Boolean
        Get
            If _Changed Then Return True
            If _CommonBackupSetting1.GetChanged Then Return True
            If _CommonBackupSetting2.GetChanged Then Return True
            If _CommonBackupSetting3.GetChanged Then Return True
            If _CommonBackupSetting4.GetChanged Then Return True
            If _CommonBackupSetting5.GetChanged Then Return True
            If _CommonBackupSetting6.GetChanged Then Return True

            Dim i As Integer
            For i = 0 To _CommonBackupSetting.Count - 1
                If _CommonBackupSetting(i).GetChanged Then Return True
            Next

            Return False

        End Get
    End Property

    ''' <summary>
    ''' The six fixed states come first, then one element per non-deleted folder in list order; with
    ''' three added folders of which one is deleted, the result has 8 elements.
    ''' </summary>
    Public ReadOnly Property GetChecked() As Boolean()
        Get
            Dim RetCheck(5) As Boolean


            RetCheck(0) = CommonBackupSetting1.Checked
            RetCheck(1) = CommonBackupSetting2.Checked
            RetCheck(2) = CommonBackupSetting3.Checked
            RetCheck(3) = CommonBackupSetting4.Checked
            RetCheck(4) = CommonBackupSetting5.Checked
            RetCheck(5) = CommonBackupSetting6.Checked
            Dim i As Integer
            For i = 0 To _CommonBackupSetting.Count - 1
                If Not _CommonBackupSetting(i).Deleted Then
                    ' ReDim with the old length as the new upper bound grows the array by one, so
                    ' 6 elements become indexes 0 to 6 and the new last slot is filled.
                    ReDim Preserve RetCheck(RetCheck.Length)
                    RetCheck(RetCheck.Length - 1) = _CommonBackupSetting(i).Checked
                End If
            Next

            Return RetCheck
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds tSetting from the controls in the order InitControl reads it: the six fixed
    ''' controls, then each non-deleted folder. The rest of the data comes from the stored settings
    ''' through CloneCopy.
    ''' </summary>
    Public ReadOnly Property GetData() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
        Get
            Dim ReturntSeparateSettings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings = _tSeparateSetting.CloneCopy

            ' This clears the folder entries appended by the add handler as well; they come back
            ' only through their non-deleted controls.
            ReturntSeparateSettings.tSetting.Clear()
            ReturntSeparateSettings.tSetting.Add(CommonBackupSetting1.GetData)
            ReturntSeparateSettings.tSetting.Add(CommonBackupSetting2.GetData)
            ReturntSeparateSettings.tSetting.Add(CommonBackupSetting3.GetData)
            ReturntSeparateSettings.tSetting.Add(CommonBackupSetting4.GetData)
            ReturntSeparateSettings.tSetting.Add(CommonBackupSetting5.GetData)
            ReturntSeparateSettings.tSetting.Add(CommonBackupSetting6.GetData)

            Dim CommonBackupSetting As CommonBackupSetting.CommonBackupSetting

            For Each CommonBackupSetting In _CommonBackupSetting
                If Not CommonBackupSetting.Deleted Then
                    ReturntSeparateSettings.tSetting.Add(CommonBackupSetting.GetData)
                End If
            Next

            Return ReturntSeparateSettings.CloneCopy

        End Get
    End Property

    '任意のフォルダを追加
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The dialog is modal, and while it is open its SendFolderPath event runs
        ' _frmAddFolder_SendFolderPath. Each handler here rethrows any failure as an
        ' ApplicationException with the method name appended.
        Try
            _frmAddFolder = New frmAddFolder
            _frmAddFolder.ShowDialog(Me)

            _frmAddFolder.Dispose()

        Catch ex As Exception
            Throw New ApplicationException((ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name))
        End Try
    End Sub

    '任意のフォルダを削除
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            ' Only folder entries with exactly one path are offered; since a delete never removes
            ' entries from _tSeparateSetting, this includes folders added or deleted earlier in
            ' this session.
            Dim ListExistPath As New List(Of String)
            For Each tSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting In _tSeparateSetting.tSetting
                If tSetting.BackupKind = CommonVB.CommonFunc.enmBackupKind.FolderAtc AndAlso tSetting.BackupObject.Count = 1 Then
                    ListExistPath.Add(tSetting.BackupObject(0))
                End If
            Next

            ' With no folder entries the dialog is not shown.
            If ListExistPath.Count = 0 Then Exit Sub

            _frmDelFolder = New frmDelFolder(ListExistPath)
            _frmDelFolder.ShowDialog(Me)

            _frmDelFolder.Dispose()

        Catch ex As Exception
            Throw New ApplicationException((ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name))
        End Try
    End Sub

    ''' <summary>
    ''' Turns a mapped network drive into its UNC path, refuses duplicates and nested folders among
    ''' the added folder controls, then appends an entry and a new control under the last one.
    ''' </summary>
    Private Sub _frmAddFolder_SendFolderPath(ByVal StrPath As String) Handles _frmAddFolder.SendFolderPath
        Dim StrCheckPath As String

        Try

            ' Paths already in \\server\share form are kept as they are; a path shorter than two
            ' characters throws here and is rethrown.
            If StrPath.Substring(0, 2) = "\\" Then
            Else
                Dim Dri As New IO.DriveInfo(StrPath)
                If Dri.DriveType = IO.DriveType.Network Then
                    Dim Strdrive As String = IO.Path.GetPathRoot(StrPath)
                    Dim StrNetPath As String = ""
                    ' Example: "Z:\docs" on a network drive Z: whose share is "\\srv\share\" loses
                    ' the trailing backslash and combines with "docs" to give "\\srv\share\docs".
                    If CommonVB.CommonFunc.GetUNCPath(Strdrive, StrNetPath) = CommonVB.CommonFunc.enmUNCPathConnected.CONNECT Then

                        If StrNetPath.EndsWith("\") Then
                            StrNetPath = StrNetPath.Remove(StrNetPath.Length - 1, 1)
                        End If

                        StrPath = IO.Path.Combine(StrNetPath, StrPath.Substring(Strdrive.Length))
                    Else
                        ' When no share is found for the drive, the user is warned and nothing is
                        ' added.
                        MessageBox.Show(Me, "ネットワーク接続されていません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
                    End If
                End If

            End If

            StrCheckPath = ""
            Dim BackUpToCheckMe As String = StrPath

            ' Both sides end in a backslash before the case-insensitive substring tests, so
            ' "C:\data\" does not match inside "C:\database\", while "C:\data\sub\" does match.
            If Not BackUpToCheckMe.EndsWith("\") Then BackUpToCheckMe = BackUpToCheckMe & "\"

            Dim i As Integer

            For i = 0 To _CommonBackupSetting.Count - 1
                StrCheckPath = _CommonBackupSetting(i).GetBackupPath
                If Not StrCheckPath.EndsWith("\") Then
                    StrCheckPath = StrCheckPath & "\"
                End If
                ' Only the added folder controls are compared, not the six fixed ones. An exact
                ' match is refused with a message that depends on whether that control was deleted
                ' in this session, so a deleted folder cannot be re-added before saving.
                If StrCheckPath.ToLower = BackUpToCheckMe.ToLower Then
                    If _CommonBackupSetting(i).Deleted Then
                        MessageBox.Show(Me, "今回、削除された任意フォルダです。" & vbCrLf & "追加したい場合は、キャンセルするか一旦保存後、新規追加してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show(Me, "すでに同一の任意フォルダが設定されています。" & vbCrLf & "別のフォルダを指定してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Exit Sub

                ElseIf Not _CommonBackupSetting(i).Deleted AndAlso BackUpToCheckMe.ToLower.IndexOf(StrCheckPath.ToLower) >= 0 Then
                    ' Deleted controls are skipped here and below, so only live folders block
                    ' nested or enclosing paths.
                    MessageBox.Show(Me, "既にバックアップ元に設定されているフォルダに含まれるフォルダを指定することはできません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
                ElseIf Not _CommonBackupSetting(i).Deleted AndAlso StrCheckPath.ToLower.IndexOf(BackUpToCheckMe.ToLower) >= 0 Then
                    MessageBox.Show(Me, "既にバックアップ元に設定されているフォルダの上位フォルダを指定することはできません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
                End If
            Next

            Dim t As New ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting

            Dim WkCommonBackupSetting As New CommonBackupSetting.CommonBackupSetting

            ' The new entry holds the full path, local or UNC, as its only backup object.
            t.Initialize(CommonVB.CommonFunc.enmBackupKind.FolderAtc)
            t.BackupObject.Add(StrPath)

            _Changed = True

            ' Appending first matters, because the Top below is computed from the new count.
            _tSeparateSetting.tSetting.Add(t)
            PanelMain.SuspendLayout()
            Me.Controls.Add(WkCommonBackupSetting)
            ' Setting Parent moves the control from the form into PanelMain so it scrolls with the
            ' other rows.
            WkCommonBackupSetting.Parent = PanelMain
            WkCommonBackupSetting.Left = CommonBackupSetting6.Left

            ' Rows sit 4 pixels apart below CommonBackupSetting6, and Count - 7 is the row index
            ' of the new entry, so with six fixed entries and two earlier folders, Count 9 gives
            ' row 2. This matches the rows from InitControl while each folder entry holds one
            ' path.
            WkCommonBackupSetting.Top = CommonBackupSetting6.Top + CommonBackupSetting6.Height + 4 + (4 + WkCommonBackupSetting.Height) * (_tSeparateSetting.tSetting.Count - 7)

            ' The label is the last segment ("\\srv\share\docs" gives "docs"); a root such as
            ' "C:\" has no file name and keeps the full path.
            If IO.Path.GetFileName(StrPath) <> "" Then
                StrPath = IO.Path.GetFileName(StrPath)
            End If
            WkCommonBackupSetting.InitControl(_tMainSetting, t, WkCommonBackupSetting.Location, StrPath, True, PanelMain.BackColor, True)
            WkCommonBackupSetting.Enabled = True
            WkCommonBackupSetting.Checked = True
            _CommonBackupSetting.Add(WkCommonBackupSetting)
            PanelMain.ResumeLayout()
        Catch ex As Exception
            Throw New ApplicationException((ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name))
        End Try

    End Sub
    ''' <summary>
    ''' Every folder control whose path equals StrPath, ignoring case, is disabled and flagged
    ''' Deleted. It stays in the list, so GetData and GetChecked skip it and the add handler refuses
    ''' it until the settings are reloaded.
    ''' </summary>
    Private Sub _frmDelFolder_SendFolderPath(ByVal StrPath As String) Handles _frmDelFolder.SendFolderPath
        Try
            Dim i As Integer
            For i = 0 To _CommonBackupSetting.Count - 1
                If _CommonBackupSetting(i).GetBackupPath.ToUpper = StrPath.ToUpper Then
                    _Changed = True
                    _CommonBackupSetting(i).Enabled = False
                    _CommonBackupSetting(i).Deleted = True
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException((ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name))
        End Try
    End Sub

    Public Sub InitControl(ByVal tMainSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain, ByVal tSeparateSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings, ByVal tSeparateFile As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile, ByVal isLite As Boolean)
        Try
            _isLite = isLite
            _tMainSetting = tMainSetting.CloneCopy
            _tSeparateSetting = tSeparateSetting.CloneCopy
            _tSeparateFile = tSeparateFile.CloneCopy

            PanelMain.SuspendLayout()
            ' The icon of the related extension is loaded only when one is set; the picture stays
            ' hidden until SelectedPage moves from Next4 to Next5.
            If _tMainSetting.RelationExt <> "" Then
                _RelationExt = _tMainSetting.RelationExt
                picCurrentIcon.Image = CommonVB.CommonFunc.GetIconImage(_RelationExt, My.Resources.AirBackIcon.ToBitmap, True)
            End If
            picCurrentIcon.Visible = False


            Dim doAct As Boolean = False
            Dim i As Integer = 0

            ' Each entry goes to the fixed control of its BackupKind, with IsDoAct as its initial
            ' state; folder entries and other kinds match no case here.
            For i = 0 To _tSeparateSetting.tSetting.Count - 1
                doAct = _tSeparateSetting.tSetting(i).IsDoAct

                Select Case _tSeparateSetting.tSetting(i).BackupKind
                    Case CommonVB.CommonFunc.enmBackupKind.Desktop
                        CommonBackupSetting1.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting1.Location, CommonVB.CommonFunc.BackupKind(0), doAct, PanelMain.BackColor, False)
                    Case CommonVB.CommonFunc.enmBackupKind.MyDocuments
                        CommonBackupSetting2.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting2.Location, CommonVB.CommonFunc.BackupKind(1), doAct, PanelMain.BackColor, False)
                    Case CommonVB.CommonFunc.enmBackupKind.MyMusic
                        ' GetOsVersion gives WindowsVista for version 6.0 and for any non-Win32NT
                        ' platform, and only then does the music control get True as its last
                        ' argument.
                        Select Case CommonVB.CommonFunc.GetOsVersion
                            Case CommonVB.CommonFunc.enmOsKind.WindowsVista
                                CommonBackupSetting3.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting3.Location, CommonVB.CommonFunc.BackupKind(2), doAct, PanelMain.BackColor, True)
                            Case Else
                                CommonBackupSetting3.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting3.Location, CommonVB.CommonFunc.BackupKind(2), doAct, PanelMain.BackColor, False)
                        End Select
                    Case CommonVB.CommonFunc.enmBackupKind.MyPictures
                        CommonBackupSetting4.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting4.Location, CommonVB.CommonFunc.BackupKind(3), doAct, PanelMain.BackColor, False)
                    Case CommonVB.CommonFunc.enmBackupKind.Mailer
                        CommonBackupSetting5.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting5.Location, CommonVB.CommonFunc.BackupKind(4), doAct, PanelMain.BackColor, False)
                    Case CommonVB.CommonFunc.enmBackupKind.Browser
                        CommonBackupSetting6.InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), CommonBackupSetting6.Location, CommonVB.CommonFunc.BackupKind(5), doAct, PanelMain.BackColor, False)

                End Select
            Next

            _CommonBackupSetting = New List(Of CommonBackupSetting.CommonBackupSetting)

            Dim CommonBackupSetting As CommonBackupSetting.CommonBackupSetting
            Dim StrLabel As String = ""
            Dim Str As String
            ' Folder entries are read from slot 6 on, because slots 0 to 5 belong to the fixed
            ' kinds; one control is made for each path in an entry.
            For i = 6 To _tSeparateSetting.tSetting.Count - 1
                If _tSeparateSetting.tSetting(i).BackupKind = CommonVB.CommonFunc.enmBackupKind.FolderAtc Then
                    For Each Str In _tSeparateSetting.tSetting(i).BackupObject
                        CommonBackupSetting = New CommonBackupSetting.CommonBackupSetting

                        With CommonBackupSetting
                            .Parent = PanelMain
                            .Left = CommonBackupSetting6.Left

                            ' The row index is the list count before this control is added.
                            ' Example: with CommonBackupSetting6 at Top 300, height 40 and rows of
                            ' height 40, the third folder (count 2) lands at 300 + 40 + 4 + 44 * 2
                            ' = 432.
                            .Top = CommonBackupSetting6.Top + CommonBackupSetting6.Height + 4 + (4 + .Height) * _CommonBackupSetting.Count
                            StrLabel = _tSeparateSetting.tSetting(i).BackupObject(0)
                            If IO.Path.GetFileName(StrLabel) <> "" Then
                                StrLabel = IO.Path.GetFileName(StrLabel)
                            End If

                            .InitControl(_tMainSetting, _tSeparateSetting.tSetting(i), .Location, StrLabel, _tSeparateSetting.tSetting(i).IsDoAct, PanelMain.BackColor, False)

                        End With
                        _CommonBackupSetting.Add(CommonBackupSetting)

                    Next 'str
                End If
            Next 'i


            ' In Lite mode the add and delete buttons and every source control are disabled except
            ' CommonBackupSetting2, which is always enabled.
            btnAdd.Enabled = Not isLite
            btnDel.Enabled = Not isLite
            CommonBackupSetting1.Enabled = Not isLite
            CommonBackupSetting2.Enabled = True
            CommonBackupSetting3.Enabled = Not isLite
            CommonBackupSetting4.Enabled = Not isLite
            CommonBackupSetting5.Enabled = Not isLite
            CommonBackupSetting6.Enabled = Not isLite

            For i = 0 To _CommonBackupSetting.Count - 1
                _CommonBackupSetting(i).Enabled = Not isLite
            Next

            PanelMain.ResumeLayout()
        Catch ex As Exception
            Throw New ApplicationException((ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name))
        End Try

    End Sub

    'ページごとの動作
    Public Function SelectedPage(ByVal ePage As enmPage) As Boolean
        ' Static, so it keeps the last page shown across calls; it starts as Next1, which means a
        ' first call with Next2 also runs the check below.
        Static PrevPage As enmPage
        Try

            PanelMain.SuspendLayout()
            btnAdd.Enabled = False
            btnDel.Enabled = False

            ' The add and delete buttons are usable only on the first page and outside Lite mode.
            If ePage = enmPage.Next1 AndAlso Not _isLite Then
                btnAdd.Enabled = True
                btnDel.Enabled = True
            End If

            lblExplanation.Text = ""

            ' Leaving Next1 for Next2 is refused when any checked control reports GetRejectAll. On
            ' refusal PrevPage and the labels stay as they were, but the buttons have already been
            ' disabled and the explanation cleared above.
            If PrevPage = enmPage.Next1 And ePage = enmPage.Next2 Then
                If CommonBackupSetting1.Checked Then If CommonBackupSetting1.GetRejectAll Then Return False
                If CommonBackupSetting2.Checked Then If CommonBackupSetting2.GetRejectAll Then Return False
                If CommonBackupSetting3.Checked Then If CommonBackupSetting3.GetRejectAll Then Return False
                If CommonBackupSetting4.Checked Then If CommonBackupSetting4.GetRejectAll Then Return False
                If CommonBackupSetting5.Checked Then If CommonBackupSetting5.GetRejectAll Then Return False
                If CommonBackupSetting6.Checked Then If CommonBackupSetting6.GetRejectAll Then Return False


                Dim i As Integer

                For i = 0 To _CommonBackupSetting.Count - 1
                    If _CommonBackupSetting(i).Checked Then
                        If _CommonBackupSetting(i).GetRejectAll Then Return False
                    End If
                Next
            End If
            ' The icon shows only on the step from Next4 to Next5; reaching any page by another
            ' step hides it.
            If PrevPage = enmPage.Next4 And ePage = enmPage.Next5 Then
                picCurrentIcon.Visible = True
            Else
                picCurrentIcon.Visible = False
            End If
            ' ePage indexes the five-element arrays, so a value outside Next1 to Next5 throws and
            ' is rethrown.
            lblVar.Text = StrLblVar(ePage)
            lblExplanation.Text = StrExplanation(ePage)

            ' Every child, including deleted folder controls, is switched to the same page.
            CommonBackupSetting1.SelectedIndex = ePage
            CommonBackupSetting2.SelectedIndex = ePage
            CommonBackupSetting3.SelectedIndex = ePage
            CommonBackupSetting4.SelectedIndex = ePage
            CommonBackupSetting5.SelectedIndex = ePage
            CommonBackupSetting6.SelectedIndex = ePage

            Dim j As Integer
            For j = 0 To _CommonBackupSetting.Count - 1
                _CommonBackupSetting(j).SelectedIndex = ePage
            Next
            ' Recorded only when the page change succeeds, so a refused change keeps the old
            ' PrevPage.
            PrevPage = ePage
            Return True

        Catch ex As Exception
            Throw New ApplicationException((ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name))
        Finally
            ' Runs on both returns and on exceptions, balancing the SuspendLayout at the start.
            PanelMain.ResumeLayout()
        End Try
    End Function


End Class
