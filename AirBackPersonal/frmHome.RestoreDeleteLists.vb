' Builds the pipe-delimited restore and delete lists from the checked items of a ListView, and
' sets up the icon panel, the restore list's names and icons, and the backup-destination tabs. The
' three list builders follow one pattern: show a looping ProgressDialog, walk the ListView items,
' skip unchecked ones, and stop with CANCEL when the dialog is cancelled. Each resolves a backup
' base folder through modCommon.GetTargetBase plus a generation string, then either delegates to
' modCommon.AddRestoreList / modCommon.MakeListOfDelete or appends entries itself. Exceptions in
' the builders are logged and turned into NG, and the dialog is closed in Finally on every exit.
' ChangeSecuriteyToNormalFileName swaps a restore item's on-disk name into Tag and shows the
' stored name as Text, which is why MakeListOfDelete1 falls back to Tag when the Text path does
' not exist.
Imports System.Text
Imports System.IO
Imports CommonVB.CommonFunc
Imports System.Runtime.InteropServices

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form


#Region "リストア作成"

#Region "関数 リストア一覧を作成する"
    ''' <summary>
    ''' リストア一覧を作成する
    ''' </summary>
    ''' <param name="IndexSettingMain">設定のインデックス</param>
    ''' <param name="Generation">世代名(yyyymmdd_hhmmss)</param>
    ''' <param name="SelectedName">選択されたバックアップ種別名</param>
    ''' <param name="IsTemporaryFolder">一時フォルダーへ復元するか</param>
    ''' <param name="FolderTo">復元先フォルダー</param>
    ''' <param name="ListViewTmp">選択されたListView</param>
    ''' <param name="lstRestore">リストア一覧</param>
    ''' <param name="cntF">リストア一覧ファイル数</param>
    ''' <param name="cntD">リストア一覧フォルダー数</param>
    ''' <param name="isMailer">メーラーの復元を含むか</param>
    ''' <returns>戻り値は以下のとおり
    ''' OK:作成完了
    ''' CANCEL:キャンセルされた
    ''' NG:その他のエラー</returns>
    Private Function MakeListOfRestore2(ByVal IndexSettingMain As Integer, ByVal Generation As String, ByVal SelectedName As String, ByVal IsTemporaryFolder As Boolean, ByVal FolderTo As String, _
            ByVal ListViewTmp As ListView, ByRef lstRestore As List(Of String), ByRef cntF As Long, ByRef cntD As Long, _
            Optional ByRef isMailer As Boolean = False) As modCommon.enmRetMakeList

        ' The dialog is closed in Finally, so each early Return below still closes it.
        Dim Prog As New ProgressDialog
        Prog.SetLoop = True

        Try
            ' Only the list is reset here; cntF and cntD are ByRef and only ever incremented, so
            ' the caller's starting values are added to.
            lstRestore.Clear()
            Prog.Title = "リストア一覧の作成中..."
            Prog.Show(Me)
            Prog.TopMost = True

            For Each Lvi As ListViewItem In ListViewTmp.Items

                ' Cancellation is checked once per item, before any work on it, and the partial
                ' list is discarded.
                If Prog.Canceled = True Then
                    lstRestore.Clear()
                    Return modCommon.enmRetMakeList.CANCEL
                End If

                If Lvi.Checked = False Then
                    Continue For
                End If

                Dim srcType As enmRX77SourceType
                Dim Mail As String
                Dim MailCompress As String
                Dim driveLetter As enmRX77SourceType
                Dim dirToCompress As String
                Dim objectname As String = ""

                ' Login and System return NG at the first checked item, so those kinds never yield
                ' a restore list here. With no checked items the loop ends and OK is returned with
                ' an empty list.
                Select Case SelectedName
                    Case enmBackupKind.Login.ToString, enmBackupKind.System.ToString
                        Return modCommon.enmRetMakeList.NG

                    Case enmBackupKind.Browser.ToString, enmBackupKind.Mailer.ToString


                        ' The item's Tag holds the source-type name. Mail is the backup base for
                        ' that type with Generation appended. MailCompress defaults to FolderTo
                        ' joined with the name that GetMailerBrowerName returns for index 0.
                        srcType = modCommon.ChgRx77SourceType(Lvi.Tag.ToString)
                        Mail = modCommon.GetTargetBase(srcType, _SettingMain.tSeparateFile(IndexSettingMain).BackupToFolder) & Generation
                        MailCompress = IO.Path.Combine(FolderTo, CommonVB.CommonFunc.GetMailerBrowerName(Lvi.Tag.ToString, 0))

                        Select Case srcType
                            Case enmRX77SourceType.IE

                                If IsTemporaryFolder = False Then
                                    MailCompress = IO.Path.GetDirectoryName(System.Environment.GetFolderPath(Environment.SpecialFolder.Favorites))
                                End If
                                Dim ret As enmRetMakeList
                                ' Mail is passed both as the base and as the two path arguments,
                                ' so the whole generation folder for this type is listed.
                                ret = modCommon.AddRestoreList(srcType, Mail, IsTemporaryFolder, Mail, Mail, MailCompress, lstRestore, Prog, cntF, cntD, True)
                                If ret = enmRetMakeList.CANCEL Then
                                    Return enmRetMakeList.CANCEL
                                End If
                            Case Else

                                ' For the other types, only a restore into the temporary folder
                                ' goes through AddRestoreList the same way as the IE case.
                                If IsTemporaryFolder = True Then
                                    Dim ret As enmRetMakeList
                                    ret = modCommon.AddRestoreList(srcType, Mail, IsTemporaryFolder, Mail, Mail, MailCompress, lstRestore, Prog, cntF, cntD, True)
                                    If ret = enmRetMakeList.CANCEL Then
                                        Return enmRetMakeList.CANCEL
                                    End If
                                Else

                                    ' An in-place restore of these types adds one folder entry
                                    ' instead of walking the files. This entry uses
                                    ' GetGenerationString() rather than the Generation argument.
                                    dirToCompress = modCommon.GetTargetBase(srcType, _SettingMain.tSeparateFile(IndexSettingMain).BackupToFolder) & GetGenerationString()

                                    ' The entry has five fields: type, restore kind Other, folder,
                                    ' an empty fourth field and 0. It is counted as one folder,
                                    ' and isMailer tells the caller that such an entry exists.
                                    lstRestore.Add(srcType.ToString _
                                                    & "|" & enmRestoreType.Other _
                                                    & "|" & dirToCompress _
                                                    & "||0")
                                    cntD += 1
                                    Prog.CountUp()
                                    Prog.Message = "リストアリスト作成中... " & Prog.Total.ToString
                                    isMailer = True
                                End If
                        End Select

                    Case enmBackupKind.FolderAtc.ToString

                        ' For FolderAtc, the drive kind comes from the item text, which holds the
                        ' original path.
                        driveLetter = modCommon.GetDriveKind(Lvi.Text)
                        dirToCompress = modCommon.GetTargetBase(driveLetter, _SettingMain.tSeparateFile(IndexSettingMain).BackupToFolder) & GetGenerationString()
                        objectname = ""
                        ' For an in-place restore, the destination is the item's own original
                        ' path. FolderTo is ByVal, so each such item overwrites it only inside
                        ' this call.
                        If IsTemporaryFolder = False Then
                            FolderTo = Lvi.Text
                        End If
                        objectname = Lvi.Text

                        ' The path is reshaped to match its layout under dirToCompress. For LD,
                        ' "D:\Data" becomes "\D\Data". For NP, every "\\" becomes "\", so
                        ' "\\srv\share" becomes "\srv\share". Text shorter than two characters
                        ' makes Substring throw, which ends in NG.
                        Select Case driveLetter
                            Case enmRX77SourceType.LD
                                If objectname.Substring(1, 1) = ":" Then
                                    objectname = objectname.Replace(":", "")
                                End If
                                objectname = "\" & objectname
                            Case enmRX77SourceType.NP
                                If objectname.Substring(0, 2) = "\\" Then
                                    objectname = objectname.Replace("\\", "\")
                                End If
                        End Select
                        ' The normalised path is passed as both source arguments, with FolderTo as
                        ' the destination.
                        If modCommon.AddRestoreList(driveLetter, dirToCompress, IsTemporaryFolder, dirToCompress & objectname, dirToCompress & objectname, FolderTo, lstRestore, Prog, cntF, cntD, True) = enmRetMakeList.CANCEL Then
                            Return enmRetMakeList.CANCEL
                        End If
                End Select
            Next
            Return modCommon.enmRetMakeList.OK

        Catch ex As Exception
            ' The exception is logged and NG returned. Entries already added stay in lstRestore.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Return modCommon.enmRetMakeList.NG
        Finally
            If Prog IsNot Nothing Then
                Prog.Close()
            End If
        End Try
    End Function
#End Region

#End Region

#Region "関数 削除一覧を作成する"

    ''' <summary>
    ''' Builds the delete list from the folder currently shown in lblFolderKeep. Each checked item
    ''' is either a directory, expanded through modCommon.MakeListOfDelete, or a file, added as a
    ''' three-field "kind|File|path" entry. The source kind comes from the selected tree node's
    ''' name.
    ''' </summary>
    Private Function MakeListOfDelete1(ByVal SelectedNode As TreeNode, _
     ByVal ListViewTmp As System.Windows.Forms.ListView, ByRef lstMake As List(Of String), ByRef cntF As Long, ByRef cntD As Long) As modCommon.enmRetMakeList

        ' The dialog is closed in Finally, so every Return below still closes it.
        Dim Prog As New ProgressDialog
        Prog.SetLoop = True

        Try
            lstMake.Clear()
            Prog.Title = "削除一覧の作成中..."
            Prog.Show(Me)
            Prog.TopMost = True

            For Each Lvi As ListViewItem In ListViewTmp.Items

                If Prog.Canceled = True Then
                    lstMake.Clear()
                    Return modCommon.enmRetMakeList.CANCEL
                End If

                If Lvi.Checked = False Then
                    Continue For
                End If

                Dim Sourcekind As CommonVB.CommonFunc.enmRX77SourceType = 0
                Dim FolderName As String = ""
                Dim BackupObject As String = ""

                Select Case SelectedNode.Name
                    Case CommonVB.CommonFunc.enmBackupKind.Login.ToString
                        Sourcekind = enmRX77SourceType.LOGIN
                    Case CommonVB.CommonFunc.enmBackupKind.System.ToString
                        Sourcekind = enmRX77SourceType.SYSTEM1
                    Case CommonVB.CommonFunc.enmBackupKind.Mailer.ToString
                        Sourcekind = enmRX77SourceType.OL
                    Case CommonVB.CommonFunc.enmBackupKind.Browser.ToString
                        Sourcekind = enmRX77SourceType.IE
                    Case CommonVB.CommonFunc.enmBackupKind.FolderAtc.ToString
                        ' For FolderAtc, the drive kind is taken from lblHit's text, not from the
                        ' item.
                        Sourcekind = modCommon.GetDriveKind(Me.lblHit.Text)
                    Case CommonVB.CommonFunc.enmBackupKind.Browser.ToString, CommonVB.CommonFunc.enmBackupKind.Mailer.ToString
                        'ありえない
                        MsgBox("ありえない")
                End Select

                ' The backup-set index is the value stored in the hidden combo cmbSetHide at the
                ' position selected in cmbSelBackupSet.
                FolderName = modCommon.GetTargetBase(Sourcekind, _SettingMain.tSeparateFile(CInt(Me.cmbSetHide.Items.Item(Me.cmbSelBackupSet.SelectedIndex))).BackupToFolder) & GetGenerationString()

                Select Case SelectedNode.Name
                    Case CommonVB.CommonFunc.enmBackupKind.Login.ToString, CommonVB.CommonFunc.enmBackupKind.System.ToString
                        '復元一覧がログインシステム時
                        FolderName = System.IO.Path.Combine(Me.lblFolderKeep.Text.Replace(FolderName, ""), Lvi.Text)
                        ' The shown folder, with the backup base stripped and the item joined,
                        ' loses its colons and leading backslash. For example, "\C:\Users" plus
                        ' "a.txt" becomes "C\Users\a.txt". An empty result makes Substring throw,
                        ' which ends in NG.
                        FolderName = FolderName.Replace(":", "")
                        If FolderName.Substring(0, 1) = "\" Then
                            FolderName = FolderName.Substring(1, FolderName.Length - 1)
                        End If
                    Case CommonVB.CommonFunc.enmBackupKind.FolderAtc.ToString
                        'ドライブの場合
                        If Sourcekind = enmRX77SourceType.NP Then
                            ' Network paths are wrapped in backslashes on both ends and keep their
                            ' colons.
                            FolderName = "\" & System.IO.Path.Combine(Me.lblFolderKeep.Text.Replace(FolderName, ""), Lvi.Text) & "\"
                        Else
                            FolderName = System.IO.Path.Combine(Me.lblFolderKeep.Text.Replace(FolderName, ""), Lvi.Text)
                            FolderName = FolderName.Replace(":", "")
                            If FolderName.Substring(0, 1) = "\" Then
                                FolderName = FolderName.Substring(1, FolderName.Length - 1)
                            End If
                        End If

                        ' When rdbRestoreSelect1 is checked, the first backup object of the folder
                        ' setting found by GetFolderSettingIndex("") is read from the current
                        ' backup set.
                        If Me.rdbRestoreSelect1.Checked = True Then
                            Dim folderGetIndex As Integer = Me.GetFolderSettingIndex("")
                            Dim aBS As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting
                            aBS = _SettingsSeparate(CInt(Me.cmbSetHide.Items.Item(Me.cmbSelBackupSet.SelectedIndex))).tSetting(folderGetIndex)
                            BackupObject = aBS.BackupObject(0).ToString
                        End If

                    Case CommonVB.CommonFunc.enmBackupKind.Browser.ToString, CommonVB.CommonFunc.enmBackupKind.Mailer.ToString
                        'ありえない
                        MsgBox("ありえない")
                End Select

                ' Directory is tried first, then a file named by Text, then a file named by Tag;
                ' Tag holds the on-disk name after ChangeSecuriteyToNormalFileName replaced Text.
                ' If none match and Tag is Nothing, Tag.ToString throws and the method returns NG.
                If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(IO.Path.Combine(Me.lblFolderKeep.Text, Lvi.Text))) = True Then
                    Dim rtn As enmRetMakeList
                    rtn = modCommon.MakeListOfDelete(CommonVB.CommonFunc.AddFolderSlash(IO.Path.Combine(Me.lblFolderKeep.Text, Lvi.Text)), lstMake, Prog, cntF, cntD, False)
                    ' Any non-OK result, CANCEL or NG, discards the whole list and is passed back
                    ' unchanged.
                    If rtn <> enmRetMakeList.OK Then
                        lstMake.Clear()
                        Return rtn
                    End If

                ElseIf System.IO.File.Exists(IO.Path.Combine(Me.lblFolderKeep.Text, Lvi.Text)) = True Then
                    ' File entries have three fields, unlike the five-field folder entry built in
                    ' MakeListOfRestore2. Each file counts once toward cntF and the progress
                    ' total.
                    lstMake.Add(Sourcekind.ToString _
                            & "|" & enmRestoreType.File _
                            & "|" & (IO.Path.Combine(Me.lblFolderKeep.Text, Lvi.Text)))
                    cntF += 1
                    Prog.CountUp()
                ElseIf System.IO.File.Exists(IO.Path.Combine(Me.lblFolderKeep.Text, Lvi.Tag.ToString)) = True Then
                    lstMake.Add(Sourcekind.ToString _
                            & "|" & enmRestoreType.File _
                            & "|" & (IO.Path.Combine(Me.lblFolderKeep.Text, Lvi.Tag.ToString)))
                    cntF += 1
                    Prog.CountUp()
                End If
                Prog.Message = "削除リスト作成中... " & Prog.Total.ToString
            Next

            Return modCommon.enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Return modCommon.enmRetMakeList.NG
        Finally
            If Prog IsNot Nothing Then
                Prog.Close()
            End If
        End Try
    End Function


    ''' <summary>
    ''' Builds a delete list from whole directories only: the generation folder for Browser/Mailer
    ''' items, or the path held in Tag for FolderAtc items. Paths that do not exist are skipped
    ''' without a message. lstMake is not cleared on entry, so entries are appended to whatever the
    ''' caller passes in.
    ''' </summary>
    Private Function MakeListOfDelete2(ByVal SelectedNode As TreeNode, _
     ByVal ListViewTmp As System.Windows.Forms.ListView, ByRef lstMake As List(Of String), ByRef cntF As Long, ByRef cntD As Long) As modCommon.enmRetMakeList

        Dim Prog As New ProgressDialog
        Prog.SetLoop = True
        Dim FolderNames As String

        Try
            Prog.Title = "削除一覧の作成中..."
            Prog.Show(Me)
            Prog.TopMost = True

            For Each Lvi As ListViewItem In ListViewTmp.Items
                Dim srcType As CommonVB.CommonFunc.enmRX77SourceType

                If Prog.Canceled = True Then
                    lstMake.Clear()
                    Return modCommon.enmRetMakeList.CANCEL
                End If

                If Lvi.Checked = False Then
                    Continue For
                End If

                ' FolderNames is reset per item, so a node name that matches no case cannot reuse
                ' the previous item's folder.
                FolderNames = ""
                Select Case SelectedNode.Name
                    Case CommonVB.CommonFunc.enmBackupKind.Login.ToString, CommonVB.CommonFunc.enmBackupKind.System.ToString
                        ' Login and System return OK at the first checked item, leaving the list
                        ' as it was.
                        Return modCommon.enmRetMakeList.OK
                    Case CommonVB.CommonFunc.enmBackupKind.Browser.ToString, CommonVB.CommonFunc.enmBackupKind.Mailer.ToString
                        srcType = modCommon.ChgRx77SourceType(Lvi.Tag.ToString)
                        FolderNames = modCommon.GetTargetBase(srcType, _SettingMain.tSeparateFile(CInt(Me.cmbSetHide.Items.Item(Me.cmbSelBackupSet.SelectedIndex))).BackupToFolder) & GetGenerationString()
                    Case CommonVB.CommonFunc.enmBackupKind.FolderAtc.ToString
                        srcType = modCommon.GetDriveKind(Lvi.Text)
                        FolderNames = Lvi.Tag.ToString
                End Select

                If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(FolderNames)) = True Then
                    Dim rtn As enmRetMakeList
                    rtn = modCommon.MakeListOfDelete(CommonVB.CommonFunc.AddFolderSlash(FolderNames), lstMake, Prog, cntF, cntD, False)
                    ' CANCEL and every other non-OK result both discard the list and return that
                    ' result.
                    Select Case rtn
                        Case enmRetMakeList.OK
                        Case enmRetMakeList.CANCEL
                            lstMake.Clear()
                            Return rtn
                        Case Else
                            lstMake.Clear()
                            Return rtn
                    End Select
                End If
            Next

            Return modCommon.enmRetMakeList.OK
        Catch ex As Exception
            ' Logged and mapped to NG, like the other builders.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Return modCommon.enmRetMakeList.NG
        Finally
            If Prog IsNot Nothing Then
                Prog.Close()
            End If
        End Try
    End Function

#End Region

#Region "パネル ６ 機能"
    ''' <summary>
    ''' Fills ListViewIcon with one icon per distinct image obtained for the extensions in EXTS.
    ''' Each item's Tag holds the extension. Images and items are appended together, so an item's
    ''' ImageIndex is always the image added with it.
    ''' </summary>
    Private Sub InitPanel6()
        Dim bmp As Image = Nothing
        Dim ExistsList1 As New List(Of String)
        Dim FileInfos As New CommonVB.CommonFunc.SHFILEINFO

        Try
            Me.ImageSelectIcon.Images.Clear()
            Me.ListViewIcon.LargeImageList = Me.ImageSelectIcon

            bmp = Nothing
            ExistsList1.Clear()

            'アイコンイメージ　追加開始
            For i As Integer = 0 To EXTS.Length - 1
                ' A Nothing result skips the extension entirely.
                bmp = GetIconImage(EXTS(i), My.Resources.AirBackIcon.ToBitmap, True)
                If bmp IsNot Nothing Then
                    ' Icons are de-duplicated by their Tag. The first extension that yields a
                    ' given icon keeps it, and later ones jump to EndProcess and go to the next
                    ' extension.
                    For j As Integer = 0 To ExistsList1.Count - 1
                        If bmp.Tag.ToString = ExistsList1(j).ToString Then
                            GoTo EndProcess
                        End If
                    Next

                    If bmp IsNot Nothing Then
                        Me.ImageSelectIcon.Images.Add(bmp)
                        ExistsList1.Add(bmp.Tag.ToString)
                        Me.ListViewIcon.Items.Add("")

                        ' Because the image and the item were just appended together, the last
                        ' image index belongs to the last item.
                        Me.ListViewIcon.Items(Me.ListViewIcon.Items.Count - 1).ImageIndex = Me.ImageSelectIcon.Images.Count - 1
                        Me.ListViewIcon.Items(Me.ListViewIcon.Items.Count - 1).Tag = EXTS(i)
                    End If
                End If
EndProcess:
            Next

            'XPの場合フラットスタイルにする
            Select Case GetOsVersion()
                ' On the enmOsKind.WindowsXpOrOther branch, both buttons get FlatStyle.System,
                ' because WinForms buttons draw the BCM_SETSHIELD shield only with system drawing.
                Case enmOsKind.WindowsXpOrOther
                    ' Failures here are swallowed, so the icon list built above is kept even if
                    ' the button messages fail.
                    Try
                        Me.btnPanel6Apply.FlatStyle = FlatStyle.System
                        Me.btnPanel6Cancel.FlatStyle = FlatStyle.System

                        Const BCM_SETSHIELD As UInt32 = &H160C&

                        Dim hwndAppyBtn As New HandleRef(Me.btnPanel6Apply, Me.btnPanel6Apply.Handle)
                        Dim hwndCancelBtn As New HandleRef(Me.btnPanel6Cancel, Me.btnPanel6Cancel.Handle)
                        ' ボタンにシールドアイコンをくっつける
                        SendMessage(hwndAppyBtn, BCM_SETSHIELD, New IntPtr(&H0), New IntPtr(&H1))
                        ' ボタンにシールドアイコンをくっつける
                        SendMessage(hwndCancelBtn, BCM_SETSHIELD, New IntPtr(&H0), New IntPtr(&H1))
                    Catch ex As Exception

                    End Try
                Case Else
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            ' Logged, then rethrown as ApplicationException with the method name on a second line.
            Throw New System.ApplicationException(ex.Message & ControlChars.CrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' For each item in ListViewRestore1, chooses the display name and icon. Files with a stored
    ''' name from RX77GetOriginalFileName show that name and keep the on-disk name in Tag. Other
    ''' files show only their file name and get Tag = Nothing. Directories keep their text. Every
    ''' item ends with exactly one new image.
    ''' </summary>
    Private Sub ChangeSecuriteyToNormalFileName()
        ' 512-character buffer that RX77GetOriginalFileName fills with the stored name.
        Dim cfiname As New StringBuilder("", 512)
        Dim FileInfos As New CommonVB.CommonFunc.SHFILEINFO
        Dim ico As System.Drawing.Icon
        Dim info As IntPtr
        Dim s As String
        Dim Atri As Integer
        Try
            Dim FolderWk As String = Me.lblFolderKeep.Text
            Me.ImageListForIcon.Images.Clear()
            For Each Lvi As ListViewItem In Me.ListViewRestore1.Items
                s = IO.Path.Combine(FolderWk, Lvi.Text)
                If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(s)) = True Then
                    ' Directories skip the renaming; only the attribute value passed to
                    ' SHGetFileInfoW differs from files.
                    Atri = 1792
                Else
                    If CommonVB.CommonFunc.RX77GetOriginalFileName(s, cfiname) = False Then
                        '通常
                        s = System.IO.Path.GetFileName(s)
                        ' The buffer is emptied so that the check below can tell the fallback path
                        ' apart.
                        cfiname.Length = 0
                    Else
                        '保存時のファイル名
                        s = cfiname.ToString
                    End If

                    Atri = 272
                    Lvi.Tag = Lvi.Text
                    Lvi.Text = s

                    ' The icon query uses the new Text joined to the folder, not the on-disk name
                    ' now kept in Tag.
                    s = IO.Path.Combine(FolderWk, Lvi.Text)
                    ' When no stored name was found, Text already equals the on-disk file name, so
                    ' Tag is cleared.
                    If cfiname.Length = 0 Then
                        Lvi.Tag = Nothing
                    End If
                End If

                info = CommonVB.CommonFunc.SHGetFileInfoW(s, 0, FileInfos, Marshal.SizeOf(FileInfos), Atri)

                ' A failed lookup adds SystemIcons.Error instead, which keeps image indexes in
                ' step with the items.
                If info.Equals(IntPtr.Zero) = False Then
                    ico = System.Drawing.Icon.FromHandle(FileInfos.hIcon)

                    If ico IsNot Nothing Then
                        ImageListForIcon.Images.Add(ico)
                    End If
                Else
                    ImageListForIcon.Images.Add(SystemIcons.Error)
                End If
                Lvi.ImageIndex = ImageListForIcon.Images.Count - 1

                ' The shell icon handle is released after the ImageList has taken the image, and
                ' then zeroed for the next call.
                CommonVB.CommonFunc.DestroyIcon(FileInfos.hIcon)
                FileInfos.hIcon = IntPtr.Zero
            Next

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            ' Logged and rethrown with the method name, like InitPanel6.
            Throw New System.ApplicationException(ex.Message & ControlChars.CrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            cfiname = Nothing
        End Try
    End Sub
#End Region


    '---------------------------------------------------------------------------------------

#Region "SetPanelBackupTo"

    ''' <summary>
    ''' Adds one tab and one SetBackupTo control per separate-file setting. Each tab is titled with
    ''' the destination folder plus the nickname suffix, and each control shows its Confirm page.
    ''' Unreachable destinations still get a tab, and a single warning appears after all tabs are
    ''' built.
    ''' </summary>
    Private Sub SetPanelBackupTo(ByRef SetBackupTo As List(Of Global.SetBackupTo.SetBackupTo), ByVal SeparateFile As List(Of ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile))
        Dim flgError As Integer
        Dim cAdd As Boolean
        Dim NickName As String
        Try
            ' Nothing returns at once. An empty list builds no tabs and shows no warning.
            If SeparateFile Is Nothing Then
                Exit Sub
            End If

            ' Layout is suspended while the controls are created and resumed after the loop.
            Me.SuspendLayout()
            flgError = 0
            NickName = ""
            cAdd = False
            '------------------
            For Each aDS As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile In SeparateFile
                cAdd = True
                ' The drive root is probed with _TimeOut, so an unreachable destination cannot
                ' block indefinitely; a failure only sets flgError.
                If CommonVB.CommonFunc.DriveInfoWithTimeout(System.IO.Path.GetPathRoot(aDS.BackupToFolder), _TimeOut) = False Then
                    cAdd = False
                    flgError = 1
                End If

                NickName = CommonVB.CommonFunc.PlusNickName(aDS.Nickname)

                Dim t1 As New System.Windows.Forms.TabPage(aDS.BackupToFolder & NickName)
                t1.BackColor = Color.WhiteSmoke
                Me._TabPageManagerTo.AddTabPage(t1)

                Dim sbt1 As New Global.SetBackupTo.SetBackupTo
                ' The control stays hidden until it has been initialised, reparented and
                ' positioned, and is shown at the end of the iteration.
                sbt1.Visible = False
                sbt1.PutAddData = aDS
                SetBackupTo.Add(sbt1)
                ' Added to the form first, then moved into the newest tab by setting Parent.
                Me.Controls.Add(SetBackupTo.Item(SetBackupTo.Count - 1))
                ' All controls share the one SingletonDrives instance.
                Dim BDrives As CommonVB.SingletonDrives = CommonVB.SingletonDrives.GetInstance()
                With SetBackupTo.Item(SetBackupTo.Count - 1)
                    .InitControl(BDrives, _TimeOut, False, False)
                    .Parent = Me._TabPageManagerTo(_TabPageManagerTo.Length - 1)

                    .SelectedPage(Global.SetBackupTo.SetBackupTo.enmPage.Confirm, False)
                    .Left = 8
                    .Top = 6
                End With
                sbt1.Visible = True
            Next
            '------------------
            Me.ResumeLayout()

            If flgError > 0 Then
                ' The cursor is reset before the modal warning.
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MessageBox.Show(Me, "バックアップ先が見つかりません。バックアップメディアを接続してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            ' Logged and rethrown with the method name appended.
            Throw New System.ApplicationException(ex.Message & ControlChars.CrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region
End Class
