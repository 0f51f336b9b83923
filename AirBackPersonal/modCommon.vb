Option Explicit On

Imports System.Runtime.InteropServices
Imports AccessLog.AccessLog
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Module modCommon

    ''' <summary>
    ''' Result of the list builders: OK when the walk finished, NG when the start folder is missing
    ''' or an exception was logged, and CANCEL when the progress dialog was cancelled.
    ''' </summary>
    Public Enum enmRetMakeList
        OK
        NG
        CANCEL
    End Enum

    '============================================================================
    '　機能：設定バックアップ先のリストを保持するための構造体
    '　引数：なし
    ' 戻り：なし
    '============================================================================
    Public Structure typBackupSet
        Public BackupFolder As String
        Public Index As Integer
    End Structure

    Public Const VECTOR As String = "http://n.shop.vector.co.jp/service/catalogue/abp/" 'Vector用の特殊URL

#Region "iniファイル操作用API宣言"
    ''' <summary>
    ''' These are the ANSI (…A) kernel32 ini entry points, so strings are marshalled in the system
    ''' code page; ini text outside that code page may not round-trip through them.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFilename As String) As Boolean
#End Region

    ''' <summary>
    ''' Two-letter source codes. ChgRx77SourceType matches a name against each position here and
    ''' returns the enmRX77SourceType member with the same spelling, so the order of this array must
    ''' stay aligned with that Select Case.
    ''' </summary>
    Public FIX_DIR As String() = _
        {"LD", "NP", "MD", "MM", "MP", "DT", "OE", "OL", "TB", "WM", "WL", "BK", "IE", "FF"}


    '============================================================================
    '　機能：iniファイルからセクション＆キーにより文字列を読み込む
    '　引数：iniファイルのフル・パス、セクション名、キー名、デフォルト値
    ' 戻り：文字列
    '============================================================================
    Public Function ReadStringFromIni(ByVal IniFile As String, _
                                      ByVal SectionName As String, _
                                      ByVal KeyName As String, _
                                      Optional ByVal DefaultVal As String = "") As String
        Try
            Dim Capa As Integer
            Dim RetVal As Integer
            ' Holds at most 1024 characters, and Capacity is passed as the buffer size. The API
            ' truncates a longer value to fit rather than failing.
            Dim RetString As New System.Text.StringBuilder("", 1024) 'デフォルト文字列を保持するデータファイル
            ' A missing file gives "" even when DefaultVal is set, because the default is only
            ' applied inside the API call below.
            If Not System.IO.File.Exists(IniFile) Then
                ReadStringFromIni = ""
                Exit Function
            End If
            Capa = RetString.Capacity
            ' RetVal, the count of characters copied, is not inspected. The builder's text is the
            ' result, and it is DefaultVal when the section or key is absent from an existing
            ' file.
            RetVal = GetPrivateProfileString(SectionName, KeyName, DefaultVal, RetString, Capa, IniFile)
            ReadStringFromIni = RetString.ToString
        Catch ex As Exception
            ' The original message is kept and the method name is added on a new line, so the
            ' caller sees where the failure happened.
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function

    '============================================================================
    '　機能：iniファイルからセクション＆キーにより数値を読み込む
    '　引数：iniファイルのフル・パス、セクション名、キー名、デフォルト値
    ' 戻り：数値
    '============================================================================
    Public Function ReadIntegerFromIni(ByVal IniFile As String, _
                                       ByVal SectionName As String, _
                                       ByVal KeyName As String, _
                                       Optional ByVal DefaultVal As Integer = 0) As Integer
        Try
            ' A missing file returns 0, not DefaultVal. When the file is present, the API itself
            ' returns DefaultVal for an absent key.
            If Not System.IO.File.Exists(IniFile) Then
                Return 0
            End If
            Return GetPrivateProfileInt(SectionName, KeyName, DefaultVal, IniFile)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function

    '============================================================================
    '　機能：iniファイルのセクション＆キーに文字列を書き込む
    '　引数：iniファイルのフル・パス、セクション名、キー名、セットする値
    ' 戻り：BOOLEAN True=成功 False=失敗
    '============================================================================
    Public Function WriteToIni(ByVal IniFile As String, _
                               ByVal SectionName As String, _
                               ByVal KeyName As String, _
                               ByVal value As String) As Boolean
        Try
            ' The API creates the file, section or key as needed, and the returned Boolean is its
            ' success flag. Any exception maps to False instead of being rethrown.
            WriteToIni = WritePrivateProfileString(SectionName, KeyName, value, IniFile)
        Catch ex As Exception
            WriteToIni = False
        End Try
    End Function

    '============================================================================
    '　機能：アクセスログのレベルに対応した文字列を返す
    '　引数：MessageLevel ログのレベル　　　:I A W E
    '　　　：ErrorCode    Mで始まらない（M0000から）メッセージ・コード
    ' 戻り：アクセスログのレベルに対応した文字列
    '============================================================================
    Public Function ChgMsgLevelToString(ByVal MessageLevel As String, _
                                        Optional ByVal ErrorCode As String = "") As String
        Dim RetStr As String
        RetStr = ""
        ' An ErrorCode such as "0012" is looked up as "M0012", and one already starting with M is
        ' used as is. A code with no resource leaves RetStr empty (Nothing compares equal to "" in
        ' VB), so the level text below is used instead.
        If ErrorCode <> "" Then
            If ErrorCode.Substring(0, 1) <> "M" Then
                ErrorCode = "M" & ErrorCode
            End If
            RetStr = _AccessLog.rm.GetString(ErrorCode)
        End If
        If RetStr <> "" Then
            Return RetStr
        End If
        ' MessageLevel arrives as the enum's number in text form, so each Case compares against
        ' CInt(...).ToString. INFORMATION, WARNNING, ALERT and ERR read the resource keys I, A, W
        ' and E in that order, and any other text yields "".
        Select Case MessageLevel
            Case CInt(enmMessageLevel.INFORMATION).ToString
                Return _AccessLog.rm.GetString("I")
            Case CInt(enmMessageLevel.WARNNING).ToString
                Return _AccessLog.rm.GetString("A")
            Case CInt(enmMessageLevel.ALERT).ToString
                Return _AccessLog.rm.GetString("W")
            Case CInt(enmMessageLevel.ERR).ToString
                Return _AccessLog.rm.GetString("E")
            Case Else
                Return ""
        End Select
    End Function

    '============================================================================
    '　機能：オンライン・マニュアルを表示する
    '　引数：なし
    ' 戻り：なし
    '============================================================================
    Public Sub DispOnLineManual()
        ' Delegates to frmStartup through VB's default form instance.
        frmStartup.DispOnLineManual()
    End Sub

    '============================================================================
    '　機能：TreeView1に初期設定をロード
    '　引数：なし
    ' 戻り：なし
    '============================================================================
    Public Sub DispTreeView( _
            ByVal TreeViewTmp As TreeView, _
            ByVal ImageListTmp As ImageList, _
            ByVal SettingS As typSeparateSettings, _
            Optional ByVal IsRestore As Boolean = False, _
            Optional ByVal IsOneTree As Boolean = False, _
            Optional ByVal IsWithOutFolder As Boolean = False)

        Try
            Dim NodeTmp As TreeNode
            Dim imgTemp As System.Drawing.Icon
            Dim Trimmed() As String
            Dim i As Integer
            Dim j As Integer

            ' The tree is rebuilt from scratch on each call. The root gets the key "MyComputer"
            ' and shows either the fixed restore label or the machine name. Fixed icons 0 to 8
            ' index into ImageListTmp, which must already hold them in that order.
            TreeViewTmp.Nodes.Clear()
            If IsRestore Then
                TreeViewTmp.Nodes.Add("MyComputer", "バックアップ")
            Else
                TreeViewTmp.Nodes.Add("MyComputer", My.Computer.Name)
            End If
            TreeViewTmp.Nodes(0).ImageIndex = 0
            TreeViewTmp.Nodes(0).SelectedImageIndex = 0
            Trimmed = Nothing
            imgTemp = Nothing

            ' Inside this block, .Nodes(.Nodes.Count - 1) always means the group node just added
            ' under the root. Each group's image, Tag and children must therefore be set before
            ' the next group is added.
            With TreeViewTmp.Nodes(0)

                '通常の場合はデスクトップもツリーに載せる
                If _eModeAct = enmModeAct.NORMAL Then
                    .Nodes.Add(enmBackupKind.DeSkTop.ToString, BackupKind(enmBackupKind.DeSkTop))
                    .Nodes(.Nodes.Count - 1).ImageIndex = 1
                    .Nodes(.Nodes.Count - 1).SelectedImageIndex = 1
                    ' A saved setting with exactly one backup object puts that object into the
                    ' node's Tag; zero or several objects leave Tag empty. tSetting is indexed by
                    ' CInt of the kind, so it must be long enough for every kind touched here.
                    If SettingS.tSetting IsNot Nothing Then
                        If SettingS.tSetting(CInt(enmBackupKind.DeSkTop)).BackupObject.Count = 1 Then
                            '初期設定
                            .Nodes(.Nodes.Count - 1).Tag = SettingS.tSetting(CInt(enmBackupKind.DeSkTop)).BackupObject(0)
                        End If
                    End If
                End If

                ' Documents is the only group added outside NORMAL mode. In any other mode the
                ' tree is just the root and this node, and nothing is expanded.
                .Nodes.Add(enmBackupKind.MyDocuments.ToString, BackupKind(enmBackupKind.MyDocuments))
                .Nodes(.Nodes.Count - 1).ImageIndex = 2
                .Nodes(.Nodes.Count - 1).SelectedImageIndex = 2
                If SettingS.tSetting IsNot Nothing Then
                    If SettingS.tSetting(CInt(enmBackupKind.MyDocuments)).BackupObject.Count = 1 Then
                        '初期設定
                        .Nodes(.Nodes.Count - 1).Tag = SettingS.tSetting(CInt(enmBackupKind.MyDocuments)).BackupObject(0)
                    End If
                End If

                If _eModeAct = enmModeAct.NORMAL Then
                    ' The music group appears only when GetOsVersion reports Windows 7 or Vista.
                    ' Where it is absent, SetCheckTreeView skips the music setting because it
                    ' cannot find the node.
                    Select Case GetOsVersion()
                        Case enmOsKind.Windows7, enmOsKind.WindowsVista
                            .Nodes.Add(enmBackupKind.MyMusic.ToString, BackupKind(enmBackupKind.MyMusic))
                            .Nodes(.Nodes.Count - 1).ImageIndex = 3
                            .Nodes(.Nodes.Count - 1).SelectedImageIndex = 3
                            If SettingS.tSetting IsNot Nothing Then
                                If SettingS.tSetting(CInt(enmBackupKind.MyMusic)).BackupObject.Count = 1 Then
                                    '初期設定
                                    .Nodes(.Nodes.Count - 1).Tag = SettingS.tSetting(CInt(enmBackupKind.MyMusic)).BackupObject(0)
                                End If
                            End If
                    End Select
                    .Nodes.Add(enmBackupKind.MyPictures.ToString, BackupKind(enmBackupKind.MyPictures))
                    .Nodes(.Nodes.Count - 1).ImageIndex = 4
                    .Nodes(.Nodes.Count - 1).SelectedImageIndex = 4
                    If SettingS.tSetting IsNot Nothing Then
                        If SettingS.tSetting(CInt(enmBackupKind.MyPictures)).BackupObject.Count = 1 Then
                            '初期設定
                            .Nodes(.Nodes.Count - 1).Tag = SettingS.tSetting(CInt(enmBackupKind.MyPictures)).BackupObject(0)
                        End If
                    End If
                    .Nodes.Add(enmBackupKind.Mailer.ToString, BackupKind(enmBackupKind.Mailer))
                    .Nodes(.Nodes.Count - 1).ImageIndex = 5
                    .Nodes(.Nodes.Count - 1).SelectedImageIndex = 5
                    ' IsOneTree shows the mailer and browser groups without their per-program
                    ' children.
                    If IsOneTree Then
                        'なにもすることなし
                    Else
                        For i = 0 To MailerBrowser.Length - 1
                            ' Each MailerBrowser entry splits on "::" into at least four fields: 0
                            ' is the node key, 1 the display text, 2 is passed to ExistsRegKey,
                            ' and 3 is the group flag. For example, "K::Text::R::0" adds a child
                            ' keyed K under the mailer group, while flag "1" puts it under the
                            ' browser group. An entry with fewer fields throws and is rethrown
                            ' below.
                            Trimmed = Split(MailerBrowser(i), "::")
                            '0　メーラー・ブラウザでない方法の場合
                            If Trimmed(3) = "0" Then
                                ' A child is added only when ExistsRegKey returns True. The icon
                                ' it supplies through imgTemp is appended to ImageListTmp, and the
                                ' new child uses the last index, Images.Count - 1.
                                If ExistsRegKey(Trimmed(2), imgTemp) Then
                                    ImageListTmp.Images.Add("", imgTemp)
                                    .Nodes(.Nodes.Count - 1).Nodes.Add(Trimmed(0), Trimmed(1))
                                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).ImageIndex = ImageListTmp.Images.Count - 1
                                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = ImageListTmp.Images.Count - 1
                                End If
                            End If
                        Next i
                    End If

                    .Nodes.Add(enmBackupKind.Browser.ToString, BackupKind(enmBackupKind.Browser))
                    .Nodes(.Nodes.Count - 1).ImageIndex = 6
                    .Nodes(.Nodes.Count - 1).SelectedImageIndex = 6
                    If IsOneTree Then
                        'なにもすることなし
                    Else
                        ' Same walk as the mailer loop, keeping only the entries whose flag is
                        ' "1".
                        For i = 0 To MailerBrowser.Length - 1
                            Trimmed = Split(MailerBrowser(i), "::")
                            'メーラー・ブラウザの方法の場合
                            If Trimmed(3) = "1" Then
                                If ExistsRegKey(Trimmed(2), imgTemp) Then
                                    ImageListTmp.Images.Add("", imgTemp)
                                    .Nodes(.Nodes.Count - 1).Nodes.Add(Trimmed(0), Trimmed(1))
                                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).ImageIndex = ImageListTmp.Images.Count - 1
                                    .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = ImageListTmp.Images.Count - 1
                                End If
                            End If
                        Next i
                    End If

                    ' IsWithOutFolder leaves out the extra-folder group entirely. Otherwise each
                    ' folder stored in a FolderAtc setting becomes a child keyed and labelled by
                    ' its path, with icon 8.
                    If IsWithOutFolder Then
                        'なにもすることなし
                    Else '01_ver4.1
                        .Nodes.Add(enmBackupKind.FolderAtc.ToString, BackupKind(enmBackupKind.FolderAtc))
                        .Nodes(.Nodes.Count - 1).ImageIndex = 7
                        .Nodes(.Nodes.Count - 1).SelectedImageIndex = 7
                        If IsOneTree Then
                            'なにもすることなし
                        Else
                            If SettingS.tSetting IsNot Nothing Then
                                ' Every FolderAtc setting contributes all of its BackupObject
                                ' entries, not just the first.
                                For Each SetKind As typSetting In SettingS.tSetting
                                    If SetKind.BackupKind = enmBackupKind.FolderAtc Then
                                        For Each strFolder As String In SetKind.BackupObject
                                            .Nodes(.Nodes.Count - 1).Nodes.Add(strFolder, strFolder)
                                            .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).ImageIndex = 8
                                            .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = 8
                                        Next strFolder
                                    End If
                                Next SetKind
                            End If
                        End If
                    End If   '01_ver4.1
                    ' Expands only the root, so the groups show but stay collapsed.
                    .Expand()
                End If   'If _eModeAct = enmModeAct.NORMAL Then
            End With
        Catch ex As Exception
            ' Any failure, including a short MailerBrowser entry or a tSetting too short for the
            ' kinds indexed above, is rethrown as ApplicationException with this method's name on
            ' a new line.
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    '============================================================================
    '　機能：親ノードのチェックを切り替える
    '　引数：なし
    ' 戻り：なし
    '============================================================================
    Public Sub ChgRootNodeChecked( _
        ByVal TreeViewTmp As TreeView)

        Try
            Dim bAtc As Boolean
            bAtc = False
            ' The root is checked only when every first-level child is checked. If any child is
            ' unchecked, the root is left as it is and is never cleared here. With no children,
            ' nothing unchecked is found, so the root gets checked.
            For Each node_tmp As TreeNode In TreeViewTmp.Nodes(0).Nodes
                If node_tmp.Checked = False Then
                    bAtc = True
                    Exit For
                End If
            Next

            If bAtc = False Then
                TreeViewTmp.Nodes(0).Checked = True
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    '============================================================================
    '　機能：前回設定のツリーをチェックする
    '　引数：なし
    ' 戻り：なし
    '============================================================================
    Public Sub SetCheckTreeView( _
        ByVal TreeViewTmp As TreeView, _
        ByVal SettingS As typSeparateSettings, _
        Optional ByVal BackupFolder As String = "", _
        Optional ByVal IsWithDelNode As Boolean = False)

        Try
            Dim i As Integer
            Dim NodeTmp() As TreeNode
            Dim NamesNode As List(Of String)
            Dim NodeRoot() As TreeNode
            Dim j As Integer
            Dim ChildNode As TreeNode
            Dim Names5 As String
            Dim src As enmRX77SourceType
            Dim TargetBaseGen As String

            ' tSetting must not be Nothing, because .Count on Nothing throws and is rethrown. Only
            ' active settings with at least one backup object tick anything.
            For i = 0 To SettingS.tSetting.Count - 1
                'チェックしていないか、バックアップ対象フォルダがない場合
                If (SettingS.tSetting(i).IsDoAct = False) Or (SettingS.tSetting(i).BackupObject.Count = 0) Then
                    Continue For
                End If

                '各設定のバックアップ種類ごとに、ノードをチェック
                Select Case SettingS.tSetting(i).BackupKind
                    Case enmBackupKind.DeSkTop, enmBackupKind.MyDocuments, enmBackupKind.MyMusic, enmBackupKind.MyPictures '単独のノード
                        ' Single-node kinds are looked up by the enum name anywhere in the tree. A
                        ' missing node (music on another OS, or the documents-only mode) or more
                        ' than one match simply skips the setting.
                        NodeTmp = TreeViewTmp.Nodes.Find(SettingS.tSetting(i).BackupKind.ToString, True)
                        If (NodeTmp IsNot Nothing) AndAlso (NodeTmp.Length = 1) Then
                            NodeTmp(0).Checked = True
                        Else
                            Continue For
                        End If

                    Case Else
                        NamesNode = New List(Of String)
                        NamesNode = SettingS.tSetting(i).BackupObject
                        ' Group kinds look only among the root's direct children, for the group
                        ' named after the kind.
                        NodeRoot = TreeViewTmp.Nodes(0).Nodes.Find(SettingS.tSetting(i).BackupKind.ToString, False)
                        If (NodeRoot IsNot Nothing) AndAlso (NodeRoot.Length = 1) Then
                            ' The children are copied to an array first, because
                            ' ChildNode.Remove() below would otherwise change the collection being
                            ' enumerated.
                            Dim ChildNodes(NodeRoot(0).Nodes.Count - 1) As TreeNode
                            NodeRoot(0).Nodes.CopyTo(ChildNodes, 0)
                            For Each ChildNode In ChildNodes
                                ' j counts positions in BackupObject, so that IsNotRejectTrash(j),
                                ' a list kept parallel to it, gives the trash flag of the matching
                                ' mailer.
                                j = 0
                                'メールの場合：まず、何もはずしていないものとしておく
                                If SettingS.tSetting(i).BackupKind = enmBackupKind.Mailer Then
                                    ' Every mailer child starts with Tag "1", so mailers absent
                                    ' from the settings read back as not rejecting trash in
                                    ' SetInfoOfNodesToSet.
                                    ChildNode.Tag = "1"
                                End If
                                For Each Names5 In NamesNode
                                    If ChildNode.Name = Names5 Then
                                        ChildNode.Checked = True
                                        'メールの場合
                                        If SettingS.tSetting(i).BackupKind = enmBackupKind.Mailer Then
                                            ' True gives Tag "1" and False gives "0".
                                            ' IsNotRejectTrash must be at least as long as
                                            ' BackupObject, or this index throws and the whole sub
                                            ' fails.
                                            If SettingS.tSetting(i).IsNotRejectTrash(j) Then
                                                ChildNode.Tag = "1" 'はずさない
                                            Else
                                                ChildNode.Tag = "0" 'はずす
                                            End If
                                        End If
                                        '-----------------------------------------
                                        ChgParentNodeChecked(ChildNode)
                                        ' Jumping to NextChild keeps a matched child out of the
                                        ' removal check below; ChgParentNodeChecked has already
                                        ' let the group follow if all siblings agree.
                                        GoTo NextChild
                                    End If
                                    j += 1
                                Next Names5
                                'フォルダ以外の場合は、最新のバックアップのツリーに照らし合わせて含まれないものは削除しておく
                                If SettingS.tSetting(i).BackupKind <> enmBackupKind.FolderAtc Then
                                    ' With IsWithDelNode, each unmatched non-folder child is kept
                                    ' only if its generation-00 directory exists. The node name is
                                    ' mapped to a source type, GetTargetBase builds the base under
                                    ' BackupFolder, and "00" is appended with no separator. If
                                    ' GetTargetBase fails it returns "", and the check is made on
                                    ' the relative path "00".
                                    If IsWithDelNode Then
                                        src = ChgRx77SourceType(ChildNode.Name)
                                        '00_DirectionName追加
                                        TargetBaseGen = GetTargetBase(src, BackupFolder) & "00"
                                        If Not System.IO.Directory.Exists(TargetBaseGen) Then
                                            'Not existsがあるがないフォルダに対応していないので削除しておく
                                            ChildNode.Remove()
                                            Continue For
                                        End If
                                    End If
                                End If
NextChild:
                            Next ChildNode
                            ' In delete-node mode the group is ticked as a whole after its
                            ' children have been filtered.
                            If IsWithDelNode Then
                                NodeRoot(0).Checked = True
                            End If
                        End If
                End Select
            Next i

            ' Slots 0 to 5 are the fixed kinds and extra folders start at slot 6. A count of 6 or
            ' less therefore means there are no folder settings, and the folder group is removed.
            If SettingS.tSetting.Count <= 6 Then
                NodeTmp = TreeViewTmp.Nodes(0).Nodes.Find(enmBackupKind.FolderAtc.ToString, False)
                If (NodeTmp IsNot Nothing) AndAlso (NodeTmp.Length = 1) Then
                    NodeTmp(0).Remove()
                End If
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    '============================================================================
    '　機能：ノードのチェックを親ノードまで伝達する
    '　引数：チェックが外されたノード・又はチェックされたノード
    ' 戻り：なし
    '============================================================================
    Public Sub ChgParentNodeChecked(ByVal NodeStart As TreeNode)

        Try
            'クラスは参照渡しなので次のノードを調べるために、新しいものを生成
            If NodeStart.Parent Is Nothing Then
                Exit Sub
            End If

            Dim NodeNex As TreeNode = Nothing
            Dim HenReset As Boolean = NodeStart.Checked
            Dim bPrev As Boolean = False
            Dim bNext As Boolean = False

            ' Walks the earlier siblings here and the later ones below, stopping at the first
            ' whose Checked differs from the start node. The identity test against NodeStart is
            ' only a guard on the loop.
            NodeNex = NodeStart
            Do
                NodeNex = NodeNex.PrevNode
                If NodeNex Is Nothing Then
                    Exit Do
                End If
                If NodeNex Is NodeStart Then
                    Exit Do
                Else
                    If NodeNex.Checked <> HenReset Then
                        bPrev = True
                        Exit Do
                    End If
                End If
            Loop

            NodeNex = NodeStart
            Do
                NodeNex = NodeNex.NextNode
                If NodeNex Is Nothing Then
                    Exit Do
                End If
                If NodeNex Is NodeStart Then
                    Exit Do
                Else
                    If NodeNex.Checked <> HenReset Then
                        bNext = True
                        Exit Do
                    End If
                End If
            Loop

            ' The parent takes the start node's state only when all siblings agree. For example,
            ' unchecking one of three checked mailers leaves the group checked, while unchecking
            ' the last checked one unchecks the group. Only one level is updated; nothing here
            ' climbs further.
            If bPrev = False And bNext = False Then
                NodeStart.Parent.Checked = HenReset
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    '============================================================================
    '　機能：ノードの子ノードをすべてチェックする
    '　引数：開始ノード,すべてチェックするならTrue 全部はずすならFalse
    ' 戻り：なし
    '============================================================================
    Public Sub CheckNodes(ByVal StartNode As TreeNode, ByVal IsAll As Boolean)
        'クラスは参照渡しなので次のノードを調べるために、新しいものを生成
        Dim NodeNext As TreeNode
        Try
            ' Depth-first: every descendant of StartNode, but not StartNode itself, is set to
            ' IsAll, and leaves end the recursion.
            For Each NodeNext In StartNode.Nodes
                NodeNext.Checked = IsAll
                If NodeNext.Nodes.Count = 0 Then
                    '何もしない
                Else
                    CheckNodes(NodeNext, IsAll)
                End If
            Next
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    '============================================================================
    '　機能：ノードの子ノードをチェックする
    '　引数：親のノード
    ' 戻り：なし
    '============================================================================
    Public Sub ChgNodesChecked(ByVal NodeStart As TreeNode)
        'クラスは参照渡しなので次のノードを調べるために、新しいものを生成
        Dim NodeNext As TreeNode
        Try
            ' Each child copies its parent's current state and then passes it down, so after the
            ' walk the whole subtree matches NodeStart.Checked.
            For Each NodeNext In NodeStart.Nodes
                NodeNext.Checked = NodeStart.Checked
                If NodeNext.Nodes.Count = 0 Then
                    '何もしない
                Else
                    ChgNodesChecked(NodeNext)
                End If
            Next
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    '============================================================================
    '　機能：第１世代（00）のバックアップ先を返す
    '　引数：バックアップ先の種類、バックアップ先ルート・フォルダ名
    ' 戻り：第00世代のバックアップ先
    '============================================================================
    Public Function GetTargetBase( _
                    ByVal eRX77Source As enmRX77SourceType, _
                    ByVal BackupFolder As String) As String
        Try
            Dim OutputFolder As New Text.StringBuilder("", 512)
            ' RX77GetTargetBase fills a 512-character buffer. A False result becomes "", which
            ' callers have to treat as failure.
            If RX77GetTargetBase(eRX77Source, BackupFolder, OutputFolder) = False Then
                Return ""
            Else
                '00_DirectionName追加
                Return OutputFolder.ToString
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function

    '============================================================================
    '　機能：パスがNASか設定ダービスかを返す
    '　引数：パス
    ' 戻り：enmRX77SourceType
    '============================================================================
    Public Function GetDriveKind(ByVal StrPath As String) As enmRX77SourceType
        Try
            ' Only the first two characters decide. "\\server\share" gives NP, and anything else,
            ' such as "D:\bk", gives LD. A path shorter than two characters throws from Substring
            ' and is rethrown.
            Select Case StrPath.Substring(0, 2)
                Case "\\"
                    Return enmRX77SourceType.NP
                Case Else
                    Return enmRX77SourceType.LD
            End Select
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function

    '============================================================================
    '　機能：ツリー上のチェック・ノードを保存する専用クラスの情報に変換する
    '　引数：
    '　　　：
    '　　　：IsFirstTime 初回の起動を示す、メーラーの保存（はずされている）を戻す
    '　　　：一箇所（チェックされていないノード）
    ' 戻り：チェックされているノードの数
    '============================================================================
    Public Function SetInfoOfNodesToSet( _
        ByVal NodeRoot As TreeNode, _
        ByRef tSeparate As typSeparateSettings, _
        Optional ByVal IsFirstTime As Boolean = False) As Integer

        Try
            Dim eBackupKind As enmBackupKind
            Dim LOOP_POINT As Integer
            Dim stTmp As typSetting
            Dim cntChecked As Integer
            Dim NodeTmp As TreeNode
            Dim enmBackupKindTarget As enmBackupKind
            Dim LOOP_POINT_Target As Integer
            Dim strTmp As String
            Dim bExist As Boolean
            Dim j As Integer
            Dim NodeTmp2 As TreeNode

            ' stTmp is reused across groups; each branch either replaces it with a CloneCopy of
            ' the stored slot or Initializes it before filling it.
            stTmp = New typSetting
            cntChecked = 0 'チェックされている個数を返す
            ' Only the first-level group nodes are read. Their Name decides the kind, and names
            ' that match no kind are ignored.
            For Each NodeTmp In NodeRoot.Nodes
                Select Case NodeTmp.Name
                    Case enmBackupKind.DeSkTop.ToString, _
                         enmBackupKind.MyDocuments.ToString, _
                         enmBackupKind.MyMusic.ToString, _
                         enmBackupKind.MyPictures.ToString
                        strTmp = ""
                        Select Case NodeTmp.Name
                            Case enmBackupKind.DeSkTop.ToString
                                ' Fixed slots are 0 desktop, 1 documents, 2 music and 3 pictures.
                                ' The stored object is replaced by the current special-folder
                                ' path, so a user folder that has moved is picked up.
                                LOOP_POINT_Target = 0
                                enmBackupKindTarget = enmBackupKind.DeSkTop
                                strTmp = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                            Case enmBackupKind.MyDocuments.ToString
                                LOOP_POINT_Target = 1
                                enmBackupKindTarget = enmBackupKind.MyDocuments
                                strTmp = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                            Case enmBackupKind.MyMusic.ToString
                                LOOP_POINT_Target = 2
                                enmBackupKindTarget = enmBackupKind.MyMusic
                                strTmp = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                            Case enmBackupKind.MyPictures.ToString
                                LOOP_POINT_Target = 3
                                enmBackupKindTarget = enmBackupKind.MyPictures
                                strTmp = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                        End Select
                        stTmp.Initialize(enmBackupKindTarget)
                        ' The stored slot is cloned so its other fields survive, and its object
                        ' list is then reset to that single path.
                        stTmp = tSeparate.tSetting(LOOP_POINT_Target).CloneCopy
                        stTmp.IsDoAct = False
                        stTmp.BackupObject.Clear()
                        stTmp.BackupObject.Add(strTmp)
                        ' The kind is active only when the node is checked and the special folder
                        ' resolved to a non-empty path. Each such node adds one to the count.
                        If (strTmp <> "") And (NodeTmp.Checked = True) Then
                            stTmp.IsDoAct = True
                            cntChecked += 1
                        End If

                        ' A clone is written back so the slot does not share stTmp with later
                        ' groups.
                        tSeparate.tSetting(LOOP_POINT_Target) = stTmp.CloneCopy

                    Case enmBackupKind.FolderAtc.ToString
                        Dim bCheckedSome As Boolean
                        ' Each folder child is matched to a slot from 6 upward by comparing
                        ' BackupObject(0) with the node name. A match is updated in place;
                        ' otherwise a new slot is appended. If the loop ends without a match, j
                        ' equals Count, which is why bCheckedSome, not j, decides between update
                        ' and add.
                        For Each NodeTmp2 In NodeTmp.Nodes
                            stTmp.Initialize(enmBackupKind.FolderAtc)
                            bCheckedSome = False
                            For j = 6 To tSeparate.tSetting.Count - 1
                                If tSeparate.tSetting(j).BackupObject(0).ToString = NodeTmp2.Name.ToString Then
                                    bCheckedSome = True
                                    Exit For
                                End If
                            Next j
                            If bCheckedSome Then
                                stTmp = tSeparate.tSetting(j).CloneCopy
                                stTmp.IsDoAct = False
                            End If
                            ' A checked folder activates its slot. An unchecked folder that
                            ' matched keeps its slot, with IsDoAct False.
                            If NodeTmp2.Checked = True Then
                                stTmp.IsDoAct = True '01_ver6.2aコメント
                                cntChecked += 1
                            End If
                            stTmp.BackupObject.Clear()
                            stTmp.BackupObject.Add(NodeTmp2.Name.ToString)
                            If bCheckedSome Then
                                tSeparate.tSetting(j) = stTmp.CloneCopy
                            Else
                                tSeparate.tSetting.Add(stTmp)
                            End If
                        Next NodeTmp2

                    Case enmBackupKind.Mailer.ToString, _
                         enmBackupKind.Browser.ToString
                        Select Case NodeTmp.Name
                            Case enmBackupKind.Mailer.ToString
                                ' Slots 4 and 5 hold the mailer and browser settings.
                                LOOP_POINT = 4
                                eBackupKind = enmBackupKind.Mailer
                            Case enmBackupKind.Browser.ToString
                                LOOP_POINT = 5
                                eBackupKind = enmBackupKind.Browser
                        End Select
                        stTmp.Initialize(eBackupKind)

                        stTmp = tSeparate.tSetting(LOOP_POINT).CloneCopy

                        ' Both lists are rebuilt from the checked children only, so unchecked
                        ' programs drop out of the setting.
                        stTmp.IsDoAct = False '01_ver6.2aコメント
                        stTmp.BackupObject.Clear()
                        stTmp.IsNotRejectTrash.Clear()

                        For Each NodeTmp2 In NodeTmp.Nodes
                            If NodeTmp2.Checked = True Then
                                stTmp.IsDoAct = True '01_ver6.2aコメント
                                cntChecked += 1
                                stTmp.BackupObject.Add(NodeTmp2.Name)
                                'メールの場合
                                If NodeTmp.Name = enmBackupKind.Mailer.ToString Then
                                    ' IsNotRejectTrash gets one entry per checked mailer, parallel
                                    ' to BackupObject. It is False on first run, True when the
                                    ' node has no Tag, and otherwise True only for Tag "1", as set
                                    ' by SetCheckTreeView.
                                    If IsFirstTime Then
                                        '初回実行の場合はメーラーを保存
                                        stTmp.IsNotRejectTrash.Add(False)
                                    Else
                                        If NodeTmp2.Tag Is Nothing Then
                                            stTmp.IsNotRejectTrash.Add(True)
                                        Else
                                            'メールの場合
                                            stTmp.IsNotRejectTrash.Add(NodeTmp2.Tag.ToString = "1")
                                        End If
                                    End If
                                End If
                                '-----------------------------------------
                            End If
                        Next NodeTmp2
                        tSeparate.tSetting(LOOP_POINT) = stTmp.CloneCopy
                End Select
            Next NodeTmp
            ' The count covers checked single-folder nodes plus checked folder, mailer and browser
            ' children; group nodes themselves are not counted.
            Return cntChecked
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function


    '============================================================================
    '　機能：ローカル・ディレクトリ名をRX77で使える名称に変換する
    '　引数：ディレクトリ名
    ' 戻り：RX77利用ディレクトリ名
    '============================================================================
    Public Function ChgRx77SourceType( _
        ByVal StrSrc As String) As enmRX77SourceType
        ' Exact match against FIX_DIR. Anything else, including a folder path, gives None.
        Select Case StrSrc
            Case FIX_DIR(0)
                Return enmRX77SourceType.LD
            Case FIX_DIR(1)
                Return enmRX77SourceType.NP
            Case FIX_DIR(2)
                Return enmRX77SourceType.MD
            Case FIX_DIR(3)
                Return enmRX77SourceType.MM
            Case FIX_DIR(4)
                Return enmRX77SourceType.MP
            Case FIX_DIR(5)
                Return enmRX77SourceType.DT
            Case FIX_DIR(6)
                Return enmRX77SourceType.OE
            Case FIX_DIR(7)
                Return enmRX77SourceType.OL
            Case FIX_DIR(8)
                Return enmRX77SourceType.TB
            Case FIX_DIR(9)
                Return enmRX77SourceType.WM
            Case FIX_DIR(10)
                Return enmRX77SourceType.WL
            Case FIX_DIR(11)
                Return enmRX77SourceType.BK
            Case FIX_DIR(12)
                Return enmRX77SourceType.IE
            Case FIX_DIR(13)
                Return enmRX77SourceType.FF
            Case Else
                Return enmRX77SourceType.None
        End Select
    End Function

    '＜リストア用の関数＞
    '============================================================================
    '　機能：引数のフォルダの下にあるフォルダとファイルのリストを作成する
    '　引数：起動中のモード, フォルダ階層の情報, パス
    ' 戻り：
    '============================================================================
    Public Function AddRestoreList( _
            ByVal eRX77SourceType As enmRX77SourceType, _
            ByVal TargetBaseGen As String, _
            ByVal IsTemporaryFolder As Boolean, _
            ByVal StartPathDE As String, _
            ByVal StartPath As String, _
            ByVal ToRestore As String, _
            ByRef lstRestore As List(Of String), _
            ByVal pd As ProgressDialog, _
            ByRef cntF As Long, ByRef cntD As Long, _
            ByVal isOnePack As Boolean) As enmRetMakeList

        Try
            Dim bRetRX77GetOriginalFileName As Boolean
            Dim DirInfo As System.IO.DirectoryInfo
            Dim DirI As System.IO.DirectoryInfo
            Dim FileI As System.IO.FileInfo
            Dim RestoreFolder As String
            Dim RestoreFile As String
            Dim oFname As Text.StringBuilder

            ' The walk below hands back full paths in the platform's form (Mono: "/", no doubled
            ' separator), so the paths given are put in that form before they are compared.
            StartPath = System.IO.Path.GetFullPath(StartPath)
            StartPathDE = System.IO.Path.GetFullPath(StartPathDE)
            TargetBaseGen = System.IO.Path.GetFullPath(TargetBaseGen)
            ' A missing start folder gives NG before anything is listed.
            DirInfo = New System.IO.DirectoryInfo(AddFolderSlash(StartPath))  '対象ディレクトリを取得
            If DirInfo.Exists = False Then
                Return enmRetMakeList.NG
            End If

            '-----------------------------------------------------------
            '親フォルダがヒットしたことに対応する処理
            '-----------------------------------------------------------
            RestoreFolder = ""
            ' The folder's target is its path relative to a base, re-rooted under ToRestore. The
            ' base is TargetBaseGen only for a one-pack walk inside a temporary folder, and
            ' StartPathDE otherwise. For example, with StartPathDE "D:\bk\00", StartPath
            ' "D:\bk\00\sub" and ToRestore "C:\r", Replace gives "\sub", the leading separator is
            ' cut, and Combine gives "C:\r\sub".
            If isOnePack Then
                '第00世代
                If IsTemporaryFolder Then
                    RestoreFolder = StartPath.Replace(TargetBaseGen, "")
                Else
                    RestoreFolder = StartPath.Replace(StartPathDE, "")
                End If
            Else
                RestoreFolder = StartPath.Replace(StartPathDE, "")
            End If

            If RestoreFolder.StartsWith("\") OrElse RestoreFolder.StartsWith("/") Then
                RestoreFolder = RestoreFolder.Substring(1, RestoreFolder.Length - 1)
            End If
            ' The folder entry added next has five pipe-separated fields: the source kind name,
            ' enmRestoreType.Folder as its number, the source path, the target path and a final 0.
            ' Each folder is listed before anything inside it, so a consumer working in order
            ' meets it before its files.
            RestoreFolder = System.IO.Path.Combine(ToRestore, RestoreFolder)
            '---------------------------------------------------------------------

            lstRestore.Add(eRX77SourceType.ToString & _
                           "|" & enmRestoreType.Folder & _
                           "|" & StartPath & "|" & _
                           RestoreFolder & "|0")
            cntD += 1
            ' Each listed folder or file advances the dialog by one and refreshes its message with
            ' the running total.
            pd.CountUp()
            pd.Message = "リストアリスト作成中... " & pd.Total.ToString

            ' Subfolders are walked recursively before this folder's files. Only a CANCEL from a
            ' subfolder ends the walk early, and cancelling clears the whole shared list.
            For Each DirI In DirInfo.GetDirectories  '取得したディレクトリー内にあるディレクトリーを探索
                If pd.Canceled Then
                    lstRestore.Clear()
                    Return enmRetMakeList.CANCEL
                End If
                If AddRestoreList(eRX77SourceType, TargetBaseGen, IsTemporaryFolder, StartPathDE, DirI.FullName, ToRestore, lstRestore, pd, cntF, cntD, isOnePack) = enmRetMakeList.CANCEL Then
                    Return enmRetMakeList.CANCEL
                End If
            Next 'ディレクトリーの取得が全て終わるまでループ

            oFname = New Text.StringBuilder("", 512)
            For Each FileI In DirInfo.GetFiles '対象ディレクトリの下にあるファイル名を取得
                If pd.Canceled Then
                    lstRestore.Clear()
                    Return enmRetMakeList.CANCEL
                End If
                ' RX77GetOriginalFileName may supply a stored original name for the file. When it
                ' does, that name is used for the target and the entry's last field is 1;
                ' otherwise the on-disk name is used and the field is 0.
                bRetRX77GetOriginalFileName = RX77GetOriginalFileName(FileI.FullName, oFname)
                ' For files, the remainder after Replace is appended to ToRestore by plain
                ' concatenation, keeping its leading separator, and is then combined with the
                ' name. For example, "C:\r" + "\sub" with "a.txt" gives "C:\r\sub\a.txt", and
                ' files directly in the base go straight into ToRestore.
                If bRetRX77GetOriginalFileName Then
                    'オリジナル・ファイル名を取得できた場合
                    If isOnePack Then
                        '第00世代
                        RestoreFile = System.IO.Path.Combine(ToRestore + StartPath.Replace(TargetBaseGen, ""), oFname.ToString)
                    Else
                        RestoreFile = System.IO.Path.Combine(ToRestore + StartPath.Replace(StartPathDE, ""), oFname.ToString)
                    End If
                Else
                    If isOnePack Then
                        '第00世代
                        RestoreFile = System.IO.Path.Combine(ToRestore + StartPath.Replace(TargetBaseGen, ""), FileI.Name)
                    Else
                        RestoreFile = System.IO.Path.Combine(ToRestore + StartPath.Replace(StartPathDE, ""), FileI.Name)
                    End If
                End If
                '-----------------------------------------------------
                If (IsTemporaryFolder = False) And _
                    ((eRX77SourceType = enmRX77SourceType.DT) Or (eRX77SourceType = enmRX77SourceType.MD) Or (eRX77SourceType = enmRX77SourceType.LD) Or (eRX77SourceType = enmRX77SourceType.NP)) Then
                    ' For desktop, documents and folder sources outside a temporary folder, the
                    ' base is StartPathDE, and this overrides the one-pack choice made just above.
                    If bRetRX77GetOriginalFileName Then
                        RestoreFile = System.IO.Path.Combine(ToRestore + StartPath.Replace(StartPathDE, ""), oFname.ToString)
                    Else
                        RestoreFile = System.IO.Path.Combine(ToRestore + StartPath.Replace(StartPathDE, ""), FileI.Name)
                    End If
                End If
                '-----------------------------------------------------

                lstRestore.Add( _
                    eRX77SourceType.ToString & _
                    "|" & enmRestoreType.File & _
                    "|" & FileI.FullName & "|" & _
                    RestoreFile & "|" & _
                    IIf(bRetRX77GetOriginalFileName, "1", "0").ToString)
                ' Files are counted in cntF and folders in cntD; both counters are ByRef and
                ' shared across the recursion.
                cntF += 1
                pd.CountUp()
                pd.Message = "リストアリスト作成中... " & pd.Total.ToString
            Next '全てのファイルの取得が終わるまでループ
            Return enmRetMakeList.OK
        Catch ex As Exception
            ' Any exception is logged as an operation error and reported as NG. The list keeps
            ' whatever had been added so far.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                                enmMessageLevel.ERR, _
                                "modCommon", _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                0, 0, 0, "", ex.Message, "", "")
            Return enmRetMakeList.NG
        End Try
    End Function

    '============================================================================
    '　機能：バックアップの種類を整数値に変換する
    '　引数：バックアップの種類
    ' 戻り：整数値
    '============================================================================
    Public Function DumpBackupKind( _
                           ByVal e As enmBackupKind) As Integer
        ' Returns the enum's underlying integer, the same value DispTreeView uses to index
        ' tSetting.
        Return CInt(e)
    End Function

    '============================================================================
    '　機能：メディアを確認する
    '　引数：
    '　　　：
    ' 戻り：
    '============================================================================
    Public Function DoCheckMedia( _
                    ByVal SettingPath As String, _
                    ByVal MediaPath As String, _
                    ByVal isEncryption As Boolean, _
                    ByVal passPhrase As String) As Boolean

        Try
            Dim frmInputPasspharase As dlgInputPassPhrase
            Dim RetCheckMedia As clsCheckMedia.enmCheckMedia
            Dim RetVal As DialogResult
            Dim PassPhraseMedia As String

            ' clsCheckMedia is given the settings path and the media path before CheckMedia runs.
            ' PassPhraseMedia starts empty and is passed to it, and whatever it holds afterwards
            ' goes to the passphrase dialog.
            Dim objCheck As New clsCheckMedia
            PassPhraseMedia = ""
            objCheck.SetttingPath = SettingPath
            objCheck.MediaPath = MediaPath
            RetCheckMedia = objCheck.CheckMedia(PassPhraseMedia)
            ' NG and OTHER each show their own warning and make the result False; any other result
            ' carries on.
            Select Case RetCheckMedia
                Case clsCheckMedia.enmCheckMedia.NG      'NGケース

                    MessageBox.Show("このバックアップ先の設定は問題があります。" & vbCrLf & "リストアすることは出来ません。", "AirBack 警告", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case clsCheckMedia.enmCheckMedia.OTHER
                    MessageBox.Show("このバックアップ先は、他のPCで作成された可能性があります。" & vbCrLf & "リストアすることは出来ません。", "AirBack 警告", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Select
            ' The checker is disposed before either return, so both outcomes release it.
            objCheck.Dispose()
            If (RetCheckMedia = clsCheckMedia.enmCheckMedia.NG) Or _
               (RetCheckMedia = clsCheckMedia.enmCheckMedia.OTHER) Then
                Return False
            End If

            ' Unencrypted media passes once the check succeeds. Encrypted media also needs the
            ' dialog, which gets both the configured passphrase and the media's.
            If isEncryption = False Then
                Return True
            End If

            frmInputPasspharase = New dlgInputPassPhrase
            frmInputPasspharase.SetPassPhrase = passPhrase
            frmInputPasspharase.SetPassPhraseMedia = PassPhraseMedia
            RetVal = frmInputPasspharase.ShowDialog
            frmInputPasspharase.Dispose()
            ' Only Cancel fails; any other dialog result counts as success.
            If RetVal = System.Windows.Forms.DialogResult.Cancel Then
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Failures are logged rather than rethrown, and the media counts as not usable.
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                                enmMessageLevel.ERR, _
                                "modCommon", _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                0, 0, 0, "", ex.Message, "", "")
            Return False
        End Try
    End Function

    '============================================================================
    '　機能：フォルダに単体のエクゼキュータブルを作成する
    '　引数：コピー先のフォルダ
    ' 戻り：boolean True=成功　False=失敗
    '============================================================================
    Public Function CopyAirBackRestore(ByVal copyPath As String) As Boolean
        Try
            Dim strStartPath As String

            ' The target folder must already exist. The files go into a subfolder named after the
            ' restore program, which is created if needed.
            If System.IO.Directory.Exists(AddFolderSlash(copyPath)) = False Then
                Return False
            End If
            '01_ver6.2d
            copyPath = System.IO.Path.Combine(copyPath, "AirBackRestore")
            If Not System.IO.Directory.Exists(copyPath) Then
                System.IO.Directory.CreateDirectory(AddFolderSlash(copyPath))
            End If
            strStartPath = IO.Path.GetDirectoryName(Application.ExecutablePath)
            ' Eight files are copied from the running executable's folder, overwriting any older
            ' copies. If one is missing, the exception is logged and False is returned, and the
            ' files already copied stay in place.
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "CommonVB.dll"), System.IO.Path.Combine(copyPath, "CommonVB.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "CommunicateAgent.dll"), System.IO.Path.Combine(copyPath, "CommunicateAgent.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "ReadWriteSettingFiles.dll"), System.IO.Path.Combine(copyPath, "ReadWriteSettingFiles.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "AirBackCommons.dll"), System.IO.Path.Combine(copyPath, "AirBackCommons.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "AirBackMailerDll.dll"), System.IO.Path.Combine(copyPath, "AirBackMailerDll.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "msvcr90.dll"), System.IO.Path.Combine(copyPath, "msvcr90.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "zlib1.dll"), System.IO.Path.Combine(copyPath, "zlib1.dll"), True)
            IO.File.Copy(System.IO.Path.Combine(strStartPath, "AirBackRestore.exe"), System.IO.Path.Combine(copyPath, "AirBackRestore.exe"), True)
            Return True
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                                enmMessageLevel.ERR, _
                                "modCommon", _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                0, 0, 0, "", ex.Message, "", "")
            Return False
        End Try
    End Function

    '============================================================================
    '　機能：古いデータを削除する
    '　引数：削除する世代の入ったフォルダ,戻したいアイテムのIndex
    '　　　：isNotDeleteStartFolder 削除のため削除しようとしているフォルダは残しておくか？
    '　　　：isNotDeleteStartFolder 以下のフォルダも残す？
    '　　　：isNotDispResult　isNotDeleteStartFolder及び、ない場合に「削除できるものはありません」を出す
    ' 戻り：boolean
    '============================================================================
    Public Function DeleteOldBackup( _
        ByVal pathDel As String, _
        ByVal frmOwner As Form, _
        Optional ByVal isNotDeleteStartFolder As Boolean = False,
        Optional isNotDispResult As Boolean = False) As Boolean

        Dim current_cnt As Long
        Dim total_cnt As Long
        Dim pd As ProgressDialog
        Dim DeleteInfo As clsListForRestoreOrDelete
        Dim ret As Boolean
        Dim stSeparate As typSeparateFile
        Dim isRetry As Boolean
        ' The dialog is created before Try so that Finally can close it on every early return or
        ' exception.
        pd = New ProgressDialog
        pd.SetLoop = True '01_ver6.2a悪あがき
        Try
            pd.Title = "削除一覧の作成中..."
            pd.Show(frmOwner)
            ' TopMost keeps the progress window above the owner while the list is being built.
            pd.TopMost = True

            Dim tmp_ret As enmRetMakeList
            Dim retRestoreOrDelete As Boolean
            DeleteInfo = New clsListForRestoreOrDelete
            total_cnt = 0
            current_cnt = 0
            ' MakeListOfDelete fills DeleteInfo.list and both counters. Cancel or failure returns
            ' False, and Finally closes the dialog.
            tmp_ret = MakeListOfDelete(pathDel, DeleteInfo.list, pd, total_cnt, current_cnt, isNotDeleteStartFolder)
            If (tmp_ret = enmRetMakeList.CANCEL Or tmp_ret = enmRetMakeList.NG) Then
                Return False
            End If
            ' The dialog is closed and cleared here so that Finally does not close it a second
            ' time.
            pd.Close()
            pd = Nothing
            If DeleteInfo Is Nothing Then
                If isNotDispResult = False Then
                    MessageBox.Show("削除できるものがありません。", "AirBack 注意", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return True
            End If
            ' An empty list is not an error: a warning is shown unless isNotDispResult is set, and
            ' True is returned.
            If DeleteInfo.list.Count = 0 Then
                If isNotDispResult = False Then
                    MessageBox.Show("削除できるものがありません。", "AirBack 注意", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return True
            End If
            isRetry = False '01_ver6.2b
            _RestoreOrDelete = New RestoreOrDelete
            ' RestoreOrDelete carries out the deletion in Delete mode with the list and the
            ' counts. isRetry is passed in as False; if it comes back True, the function returns
            ' False whatever retRestoreOrDelete says.
            retRestoreOrDelete = _RestoreOrDelete.DoAction(RestoreOrDelete.enmActModeUI.Delete, DeleteInfo.list, frmOwner, _
                                                           stSeparate, True, False, total_cnt, current_cnt, True, _
                                                           isNotDispResult, isRetry, False)
            ' Both helpers are disposed before the result is returned.
            If _RestoreOrDelete IsNot Nothing Then
                _RestoreOrDelete.Dispose()
            End If
            If DeleteInfo IsNot Nothing Then
                DeleteInfo.Dispose()
            End If
            If isRetry = True Then
                Return False
            End If
            Return retRestoreOrDelete
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                    enmMessageLevel.ERR, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name, _
                    0, 0, 0, "", ex.Message, "", "")
            ' Unlike the list builders, failures here are both logged and rethrown.
            Throw New System.ApplicationException(ex.Message & vbCrLf & _
                                                  System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            If pd IsNot Nothing Then
                pd.Close()
            End If
        End Try
    End Function

    '============================================================================
    '　機能：古いデータの削除リストを作成する
    '　引数：削除する世代の入ったフォルダ,戻したいアイテムのIndex
    '　　　：isNotDeleteStartFolder 削除のため削除しようとしているフォルダは残しておくか？
    '　　　：以下のフォルダも残す？
    ' 戻り：
    '============================================================================
    Public Function MakeListOfDelete(ByVal pathDel As String, _
                                     ByRef lstDelete As List(Of String), _
                                     ByVal pd As ProgressDialog, _
                                     ByRef cntF As Long, ByRef cntD As Long, _
                                     Optional ByVal isNotDeleteStartFolder As Boolean = False) As enmRetMakeList

        Try
            Dim ret As Boolean
            Dim RetMake As enmRetMakeList

            ' Everything under pathDel is listed first. CANCEL and NG pass straight back without
            ' adding the start folder.
            RetMake = MakeDeleteItem(pathDel, pd, lstDelete, cntF, cntD)
            If RetMake = enmRetMakeList.CANCEL Then
                Return enmRetMakeList.CANCEL
            End If
            If RetMake = enmRetMakeList.NG Then
                Return enmRetMakeList.NG
            End If

            '自分自身もリストへ
            If isNotDeleteStartFolder = False Then
                ' Delete entries have three fields: an empty source kind, the list kind and the
                ' path. The list kind is the numeric value of enmRestoreType, because the &
                ' operator turns an enum into its number. The start folder goes in last, after
                ' everything inside it, so the list can be worked through in order and each folder
                ' is already empty when its turn comes.
                lstDelete.Add("|" & enmRestoreType.Folder & _
                              "|" & pathDel)
                ' The start folder counts as one folder in cntD and on the dialog.
                cntD += 1
                pd.CountUp()
            End If
            ' The message is refreshed even when the start folder is kept out of the list, so the
            ' dialog shows the final total.
            pd.Message = "削除リスト作成中... " & pd.Total.ToString
            Return enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                                enmMessageLevel.ERR, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                0, 0, 0, "", ex.Message, "", "")
            Return enmRetMakeList.NG
        End Try

    End Function

    '============================================================================
    '　機能：削除するアイテムのリストを作成する
    '　引数：削除の対象
    '　引数：個数のカウント
    ' 戻り：enmRetMakeList
    '============================================================================
    Private Function MakeDeleteItem(ByVal pathRoot As String, _
                                    ByVal pd As ProgressDialog, _
                                    ByRef lstDelete As List(Of String), _
                                    ByRef cntF As Long, ByRef cntD As Long) As enmRetMakeList

        Try
            Dim DirInfo As System.IO.DirectoryInfo
            Dim DirI As System.IO.DirectoryInfo
            Dim FiI As System.IO.FileInfo
            Dim RetMake As enmRetMakeList

            RetMake = enmRetMakeList.OK
            DirInfo = New System.IO.DirectoryInfo(AddFolderSlash(pathRoot))  '対象ディレクトリを取得

            ' Files of this folder come first, then each subfolder's contents followed by the
            ' subfolder itself. For a root R holding file a and a folder S with file b, the list
            ' grows R\a, R\S\b, R\S, and MakeListOfDelete then adds R.
            For Each FiI In DirInfo.GetFiles '対象ディレクトリの下にあるファイル名を取得
                If pd.Canceled Then
                    Return enmRetMakeList.CANCEL
                End If
                lstDelete.Add("|" & enmRestoreType.File & _
                              "|" & FiI.FullName)
                cntF += 1
                pd.CountUp()
                pd.Message = "削除リスト作成中... " & pd.Total.ToString
            Next 'ファイルの取得が全て終わるまでループ

            For Each DirI In DirInfo.GetDirectories  'ディレクトリ内にあるディレクトリを探索
                If pd.Canceled Then
                    Return enmRetMakeList.CANCEL
                End If
                ' The value returned is that of the last subfolder walked, or OK when there is
                ' none. The subfolder's own entry is added whatever that result was.
                RetMake = MakeDeleteItem(DirI.FullName, pd, lstDelete, cntF, cntD)
                '先に自分自身を終了処理として追加
                lstDelete.Add("|" & enmRestoreType.Folder & _
                              "|" & DirI.FullName)
                cntD += 1
                pd.CountUp()
                pd.Message = "削除リスト作成中... " & pd.Total.ToString
            Next

            Return RetMake
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                                enmMessageLevel.ERR, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                0, 0, 0, "", ex.Message, "", "")
            ' The exception is logged and reported as NG; entries already added stay in the list.
            Return enmRetMakeList.NG
        End Try
    End Function

    '============================================================================
    '　機能：プロキシー設定を保存する
    '　引数：なし
    ' 戻り：boolean
    '============================================================================
    Public Function SaveSettingProxy(ByVal proxyUser As String, ByVal proxyPass As String, ByVal proxyHost As String, _
                                     ByVal isUseIESetting As Boolean, _
                                     ByVal AppSettings As My.MySettings) As Boolean
        Try
            Dim userByte() As Byte
            Dim passByte() As Byte
            Dim hostByte() As Byte
            ' Each non-empty value is passed through EzCrypt into a byte buffer as long as the
            ' string, read back as ASCII with trailing NUL characters trimmed, and stored. An
            ' empty value is stored as "".
            If proxyUser.Length > 0 Then
                ReDim userByte(proxyUser.Length - 1)
                Call EzCrypt(proxyUser, userByte(0))
                My.Settings.proxyUser = System.Text.Encoding.ASCII.GetString(userByte).TrimEnd(Chr(&H0))
            Else
                My.Settings.proxyUser = ""
            End If

            If proxyPass.Length > 0 Then
                ReDim passByte(proxyPass.Length - 1)
                Call EzCrypt(proxyPass, passByte(0))
                My.Settings.proxyPass = System.Text.Encoding.ASCII.GetString(passByte).TrimEnd(Chr(&H0))
            Else
                My.Settings.proxyPass = ""
            End If

            If proxyHost.Length > 0 Then
                ReDim hostByte(proxyHost.Length - 1)
                Call EzCrypt(proxyHost, hostByte(0))
                My.Settings.proxyHost = System.Text.Encoding.ASCII.GetString(hostByte).TrimEnd(Chr(&H0))
            Else
                My.Settings.proxyHost = ""
            End If

            My.Settings.isUseIESetting = isUseIESetting

            ' My.Settings.Save persists all four values together. Any exception before or during
            ' the save is logged and gives False.
            My.Settings.Save()
            Return True
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                    enmMessageLevel.ERR, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name, _
                    0, 0, 0, "", ex.Message, "", "")
            Return False
        End Try
    End Function

    '============================================================================
    '　機能：プロキシー設定を取得する
    '　引数：なし
    ' 戻り：boolean
    '============================================================================
    Public Function GetSettingProxy(ByVal AppSettings As My.MySettings, _
                                    ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, _
                                    ByRef isUseIESetting As Boolean) As Boolean
        Try
            Dim userByte() As Byte
            Dim passByte() As Byte
            Dim hostByte() As Byte
            ' Each stored non-empty value is run through the same EzCrypt call into a buffer of
            ' its length and read back as ASCII with trailing NULs trimmed. An empty stored value
            ' leaves the ByRef argument as the caller passed it.
            If My.Settings.proxyUser.Length > 0 Then
                ReDim userByte(My.Settings.proxyUser.Length - 1)
                Call EzCrypt(My.Settings.proxyUser, userByte(0))
                proxyUser = System.Text.Encoding.ASCII.GetString(userByte).TrimEnd(Chr(&H0))
            End If

            If My.Settings.proxyPass.Length > 0 Then
                ReDim passByte(My.Settings.proxyPass.Length - 1)
                Call EzCrypt(My.Settings.proxyPass, passByte(0))
                proxyPass = System.Text.Encoding.ASCII.GetString(passByte).TrimEnd(Chr(&H0))
            End If

            If My.Settings.proxyHost.Length > 0 Then
                ReDim hostByte(My.Settings.proxyHost.Length - 1)
                Call EzCrypt(My.Settings.proxyHost, hostByte(0))
                proxyHost = System.Text.Encoding.ASCII.GetString(hostByte).TrimEnd(Chr(&H0))
            End If

            ' The IE flag is copied as stored, with no conversion.
            isUseIESetting = My.Settings.isUseIESetting

            Return True

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now(), _
                    enmMessageLevel.ERR, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name, _
                    0, 0, 0, "", ex.Message, "", "")
            ' On failure the user and password are cleared, while the host and the IE flag keep
            ' whatever they held.
            proxyUser = ""
            proxyPass = ""
            Return False
        End Try
    End Function

    '============================================================================
    '　機能：フォームのキャプションをLite版の名称に置き換える
    '　引数：キャプション
    ' 戻り：置き換え後のキャプション　異常時は元のキャプション
    '============================================================================
    Public Function ChgFormCaption( _
                        ByVal caption As String) As String
        Try
            ' Replaces every occurrence of the fixed name with the longer one. A caption that
            ' already holds the longer form gains the suffix again, and a Nothing caption throws
            ' inside Replace and is returned unchanged by the handler.
            Return caption.Replace("Air Back Personal", "Air Back Personal Lite")
        Catch ex As Exception
            Return caption
        End Try
    End Function

End Module
