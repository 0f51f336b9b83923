' Drives the main form's side menu and builds restore lists. ChangeButtonLayout resets every menu
' button and panel, then highlights the chosen button and shows its split container directly
' beneath it. It pushes the later buttons down and calls DispDelayBtnView to grow that panel's
' sub-buttons into view. SetButtonSet2 and SetButtonSet3 fill two rows of three command buttons
' from caption tables indexed by page. MakeListOfRestore1 turns the checked items of a list view
' into pipe-delimited restore entries, handing directories to modCommon.AddRestoreList. The layout
' and button methods log errors through _AccessLog and rethrow them as ApplicationException; the
' list builder logs them and returns NG instead.
Imports System.IO
Imports AirBackSupport
Imports AirBackSupport.CommonFunc
Imports System.Text
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AccessLog.AccessLog
Imports CommunicateAgent
Imports DispDriveInfo
Imports ProgressStep
Imports System.Windows.Forms.ListView
Imports SetBackupFrom
Imports SetBackupTo
Imports PanelController
Imports CommonVB


Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resetting everything first keeps only one menu button in the "now" state. After the reset,
    ''' buttons above the chosen one keep their saved positions, the chosen panel is placed directly
    ''' under it, and every later button is stacked under the panel.
    ''' </summary>
    Private Sub ChangeButtonLayout(ByVal btnTmp As Button)
        Dim Buttons() As Button

        Try
            ' Buttons stays Nothing for the support, change-mode and close buttons, which get no
            ' sub-button animation.
            Buttons = Nothing

            btnHome.BackgroundImage = My.Resources.smenu_off_01
            btnBackup.BackgroundImage = My.Resources.smenu_off_03
            btnRestore.BackgroundImage = My.Resources.smenu_off_11
            btnOption.BackgroundImage = My.Resources.smenu_off_13
            btnLog.BackgroundImage = My.Resources.smenu_off_15
            btnSupport.BackgroundImage = My.Resources.smenu_off_17
            btnChangeMode.BackgroundImage = My.Resources.smenu_off_19

            ' Restoring the saved locations undoes the Top shifts from the previous selection.
            ' Without it, buttons pushed down earlier would stay displaced when a higher button is
            ' chosen.
            btnHome.Location = My.Settings.LocationBtnHome
            btnBackup.Location = My.Settings.LocationBtnBackup
            btnRestore.Location = My.Settings.LocationBtnRestore
            btnOption.Location = My.Settings.LocationBtnOption
            btnLog.Location = My.Settings.LocationBtnLog
            btnSupport.Location = My.Settings.LocationBtnSupport
            btnChangeMode.Location = My.Settings.LocationBtnChangeMode

            btnWelcome.BackColor = Color.WhiteSmoke
            btnSetBackup1.BackColor = Color.WhiteSmoke
            btnSetBackup2.BackColor = Color.WhiteSmoke
            btnRestoreAndDel.BackColor = Color.WhiteSmoke
            btnSetCommon1.BackColor = Color.WhiteSmoke
            btnSetCommon2.BackColor = Color.WhiteSmoke
            btnLogKind1.BackColor = Color.WhiteSmoke
            btnLogKind2.BackColor = Color.WhiteSmoke
            btnLogKind3.BackColor = Color.WhiteSmoke
            btnSupport.BackColor = Color.WhiteSmoke
            btnChangeMode.BackColor = Color.WhiteSmoke
            btnClose.BackColor = Color.WhiteSmoke

            ' Every panel goes back to its saved position and is hidden, so at most one panel is
            ' shown after the Select below.
            SplitContainerWelcome.Location = My.Settings.LocationSplitContainerWelcome
            SplitContainerBackup.Location = My.Settings.LocationSplitContainerBackup
            SplitContainerRestore.Location = My.Settings.LocationSplitContainerRestore
            SplitContainerCommon.Location = My.Settings.LocationSplitContainerCommon
            SplitContainerLog.Location = My.Settings.LocationSplitContainerLog

            ChgEnabledAndVisible(SplitContainerWelcome, False)
            ChgEnabledAndVisible(SplitContainerBackup, False)
            ChgEnabledAndVisible(SplitContainerRestore, False)
            ChgEnabledAndVisible(SplitContainerCommon, False)
            ChgEnabledAndVisible(SplitContainerLog, False)

            ' The first case whose reference equals btnTmp wins. A button that matches none leaves
            ' the form in the fully reset state.
            Select Case True
                Case btnTmp Is btnHome
                    btnHome.BackgroundImage = My.Resources.smenu_now_01
                    ChgEnabledAndVisible(SplitContainerWelcome, True)

                    ' Example: btnHome.Top 100, Height 30 and a panel Height of 200 put the panel
                    ' at 130 and btnBackup at 340, leaving a 10-pixel gap. Each following button
                    ' then sits at the previous Top plus that button's Height.
                    SplitContainerWelcome.Top = btnHome.Top + btnHome.Height
                    btnBackup.Top = SplitContainerWelcome.Top + SplitContainerWelcome.Height + 10
                    btnRestore.Top = btnBackup.Top + btnBackup.Height
                    btnOption.Top = btnRestore.Top + btnRestore.Height
                    btnLog.Top = btnOption.Top + btnOption.Height
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnChangeMode.Top = btnSupport.Top + btnSupport.Height

                    btnWelcome.BackColor = Color.Gold

                    ' ReDim with upper bound 0 gives a one-element array, holding the single
                    ' sub-button of this panel.
                    ReDim Buttons(0)
                    Buttons(0) = btnWelcome
                    DispDelayBtnView(Buttons)

                Case btnTmp Is btnBackup
                    btnBackup.BackgroundImage = My.Resources.smenu_now_03

                    ChgEnabledAndVisible(SplitContainerBackup, True)

                    SplitContainerBackup.Top = btnBackup.Top + btnBackup.Height
                    btnRestore.Top = SplitContainerBackup.Top + SplitContainerBackup.Height + 10
                    btnOption.Top = btnRestore.Top + btnRestore.Height
                    btnLog.Top = btnOption.Top + btnOption.Height
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnChangeMode.Top = btnSupport.Top + btnSupport.Height

                    btnSetBackup1.BackColor = Color.Gold

                    ReDim Buttons(1)
                    Buttons(0) = btnSetBackup1
                    Buttons(1) = btnSetBackup2
                    DispDelayBtnView(Buttons)

                Case btnTmp Is btnRestore
                    btnRestore.BackgroundImage = My.Resources.smenu_now_11
                    ChgEnabledAndVisible(SplitContainerRestore, True)

                    SplitContainerRestore.Top = btnRestore.Top + btnRestore.Height
                    btnOption.Top = SplitContainerRestore.Top + SplitContainerRestore.Height + 10
                    btnLog.Top = btnOption.Top + btnOption.Height
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnChangeMode.Top = btnSupport.Top + btnSupport.Height

                    btnRestoreAndDel.BackColor = Color.Gold

                    ReDim Buttons(0)
                    Buttons(0) = btnRestoreAndDel
                    DispDelayBtnView(Buttons)

                Case btnTmp Is btnOption
                    btnOption.BackgroundImage = My.Resources.smenu_now_13
                    ChgEnabledAndVisible(SplitContainerCommon, True)

                    SplitContainerCommon.Top = btnOption.Top + btnOption.Height
                    btnLog.Top = SplitContainerCommon.Top + SplitContainerCommon.Height + 10
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnChangeMode.Top = btnSupport.Top + btnSupport.Height

                    btnSetCommon1.BackColor = Color.Gold

                    ReDim Buttons(1)
                    Buttons(0) = btnSetCommon1
                    Buttons(1) = btnSetCommon2
                    DispDelayBtnView(Buttons)

                Case btnTmp Is btnLog
                    btnLog.BackgroundImage = My.Resources.smenu_now_15
                    ChgEnabledAndVisible(SplitContainerLog, True)

                    SplitContainerLog.Top = btnLog.Top + btnLog.Height
                    btnSupport.Top = SplitContainerLog.Top + SplitContainerLog.Height + 10
                    btnChangeMode.Top = btnSupport.Top + btnSupport.Height

                    btnLogKind1.BackColor = Color.Gold

                    ReDim Buttons(2)
                    Buttons(0) = btnLogKind1
                    Buttons(1) = btnLogKind2
                    Buttons(2) = btnLogKind3
                    DispDelayBtnView(Buttons)
                ' Support, change mode and close have no panel, so they only change image or color
                ' and nothing is moved.
                Case btnTmp Is btnSupport
                    btnSupport.BackgroundImage = My.Resources.smenu_now_17
                    btnSupport.BackColor = Color.Gold
                Case btnTmp Is btnChangeMode
                    btnChangeMode.BackgroundImage = My.Resources.smenu_now_19
                    btnChangeMode.BackColor = Color.Gold
                Case btnTmp Is btnClose
                    btnClose.BackColor = Color.Gold
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Grows the given buttons from zero height to the first button's height, one pixel per step,
    ''' repainting after each step. The buttons grow one after another, not together. MaxHeight 40
    ''' with three buttons therefore means 120 repaints. All buttons end at the first button's
    ''' height, whatever their own heights were.
    ''' </summary>
    Private Sub DispDelayBtnView(ByVal Buttons() As Button)
        Dim MaxHeight As Integer
        Dim i As Integer
        Dim j As Integer
        Try
            ' A null or empty array returns at once, so callers may pass Nothing.
            If Buttons Is Nothing OrElse Buttons.Length = 0 Then
                Return
            End If

            MaxHeight = Buttons(0).Height

            ' Docking is turned off because a Fill-docked button has its Height set by its
            ' container and would ignore the changes below.
            For i = 0 To UBound(Buttons)
                Buttons(i).Dock = DockStyle.None
            Next
            For i = 0 To UBound(Buttons)
                Buttons(i).Height = 0
            Next
            ' DoEvents processes pending messages so the collapsed state is painted before growth
            ' starts. Any user input queued in the meantime is also handled during the animation.
            Application.DoEvents()
            For i = 0 To UBound(Buttons)
                For j = 1 To MaxHeight
                    Buttons(i).Height += 1
                    Application.DoEvents()
                Next
                ' Setting the final height explicitly guarantees the exact target after the loop.
                Buttons(i).Height = MaxHeight
            Next
            ' Docking back to Fill lets the buttons follow their container's size again once the
            ' animation ends.
            For i = 0 To UBound(Buttons)
                Buttons(i).Dock = DockStyle.Fill
            Next
            Application.DoEvents()
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Enabled and Visible are always switched together, so a hidden panel can also never take
    ''' input.
    ''' </summary>
    Private Sub ChgEnabledAndVisible(ByVal ControlTmp As Control, ByVal IsTrue As Boolean)
        Try
            ControlTmp.Enabled = IsTrue
            ControlTmp.Visible = IsTrue
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the page in eButtonSet2 and uses the enum's integer value as the row of the
    ''' ButtonSet2 table. Columns 0 to 2 of that row become the captions of btnComm21 to btnComm23.
    ''' A row whose middle caption is empty shows only the first and third buttons.
    ''' </summary>
    Private Sub SetButtonSet2(ByVal eSet As SetBackupTo.SetBackupTo.enmPage)
        Dim nIndex As Integer

        Try
            eButtonSet2 = eSet
            ' The table must have a row for every enmPage value; otherwise the lookup throws and
            ' the error is logged and rethrown.
            nIndex = eButtonSet2

            btnComm21.Text = ButtonSet2(nIndex, 0)
            btnComm22.Text = ButtonSet2(nIndex, 1)
            btnComm23.Text = ButtonSet2(nIndex, 2)

            ' The caption doubles as the on/off switch: an empty caption hides and disables the
            ' button, and any other caption shows and enables it.
            btnComm21.Enabled = IIf(btnComm21.Text = "", False, True)
            btnComm21.Visible = IIf(btnComm21.Text = "", False, True)
            btnComm22.Enabled = IIf(btnComm22.Text = "", False, True)
            btnComm22.Visible = IIf(btnComm22.Text = "", False, True)
            btnComm23.Enabled = IIf(btnComm23.Text = "", False, True)
            btnComm23.Visible = IIf(btnComm23.Text = "", False, True)
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Same scheme as SetButtonSet2, for the ButtonSet3 table, the eButtonSet3 field, the btnComm31
    ''' to btnComm33 buttons and SetBackupFrom pages.
    ''' </summary>
    Private Sub SetButtonSet3(ByVal eSet As SetBackupFrom.SetBackupFrom.enmPage)
        Dim nIndex As Integer
        Try
            eButtonSet3 = eSet
            nIndex = eButtonSet3

            btnComm31.Text = ButtonSet3(nIndex, 0)
            btnComm32.Text = ButtonSet3(nIndex, 1)
            btnComm33.Text = ButtonSet3(nIndex, 2)

            btnComm31.Enabled = IIf(btnComm31.Text = "", False, True)
            btnComm31.Visible = IIf(btnComm31.Text = "", False, True)
            btnComm32.Enabled = IIf(btnComm32.Text = "", False, True)
            btnComm32.Visible = IIf(btnComm32.Text = "", False, True)
            btnComm33.Enabled = IIf(btnComm33.Text = "", False, True)
            btnComm33.Visible = IIf(btnComm33.Text = "", False, True)
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            Throw New System.ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns OK, CANCEL or NG. lstRestore is cleared at the start, but cntF and cntD are only
    ''' added to, so the caller must zero them. FolderFrom is the backup folder the list view shows.
    ''' FolderTo applies only when IsTemporaryFolder is set, and FolderLblHit is the LD destination
    ''' for directories.
    ''' </summary>
    Private Function MakeListOfRestore1(ByVal SelectedName As String, ByVal IsTemporaryFolder As Boolean, ByVal FolderFrom As String, ByVal FolderTo As String, ByVal FolderLblHit As String, ByVal ListViewTmp As ListView, ByRef lstRestore As List(Of String), ByRef cntF As Long, ByRef cntD As Long, Optional ByVal eRX77SourceTypeFoler As CommonVB.CommonFunc.enmRX77SourceType = CommonVB.CommonFunc.enmRX77SourceType.None) As modCommon.enmRetMakeList
        Dim eRet As modCommon.enmRetMakeList
        Dim eSourceType As CommonVB.CommonFunc.enmRX77SourceType
        Dim sbFileName As New StringBuilder("", 512)
        Dim dlgProgress As New ProgressDialog
        Dim strKindName As String
        Dim IsOriginalName As Boolean
        Dim strTargetBase As String
        Dim strOriginalFolder As String
        Dim strPathFrom As String
        Dim strPathTo As String
        Dim lvItem As ListViewItem
        Dim strSearchFolder As String
        Dim strFolderTo As String
        Dim strRelative As String

        dlgProgress.SetLoop = True
        Try
            lstRestore.Clear()
            strKindName = ""
            strOriginalFolder = ""

            ' SelectedName is compared against enum member names. The four special-folder kinds
            ' record the user's current folder as the original location to restore into.
            Select Case SelectedName
                Case CommonVB.CommonFunc.enmBackupKind.Desktop.ToString
                    eSourceType = CommonVB.CommonFunc.enmRX77SourceType.DT
                    strOriginalFolder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    strKindName = Path.GetFileName(strOriginalFolder)
                Case CommonVB.CommonFunc.enmBackupKind.MyDocuments.ToString
                    eSourceType = CommonVB.CommonFunc.enmRX77SourceType.MD
                    strOriginalFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    strKindName = CommonVB.CommonFunc.BackupKind(CommonVB.CommonFunc.enmBackupKind.MyDocuments)
                Case CommonVB.CommonFunc.enmBackupKind.MyMusic.ToString
                    eSourceType = CommonVB.CommonFunc.enmRX77SourceType.MM
                    strOriginalFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                    strKindName = CommonVB.CommonFunc.BackupKind(CommonVB.CommonFunc.enmBackupKind.MyMusic)
                Case CommonVB.CommonFunc.enmBackupKind.MyPictures.ToString
                    eSourceType = CommonVB.CommonFunc.enmRX77SourceType.MP
                    strOriginalFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                    strKindName = CommonVB.CommonFunc.BackupKind(CommonVB.CommonFunc.enmBackupKind.MyPictures)
                Case CommonVB.CommonFunc.enmBackupKind.FolderAtc.ToString
                    ' When the caller gives no source type, it is inferred from FolderFrom.
                    ' FolderFrom is tested first for the LD base plus generation string, then for
                    ' the NP base. If neither matches, eSourceType keeps the enum's default value.
                    ' strOriginalFolder stays empty for this kind.
                    If eRX77SourceTypeFoler = CommonVB.CommonFunc.enmRX77SourceType.None Then
                        Select Case True
                            ' The visible backup-set combo's selected index picks an item of the
                            ' hidden combo. That item, converted to an integer, indexes
                            ' _SettingMain.tSeparateFile, whose BackupToFolder is the backup root.
                            Case InStr(FolderFrom, modCommon.GetTargetBase(CommonVB.CommonFunc.enmRX77SourceType.LD, _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder) & GetGenerationString()) > 0
                                eSourceType = CommonVB.CommonFunc.enmRX77SourceType.LD
                            Case InStr(FolderFrom, modCommon.GetTargetBase(CommonVB.CommonFunc.enmRX77SourceType.NP, _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder) & GetGenerationString()) > 0
                                eSourceType = CommonVB.CommonFunc.enmRX77SourceType.NP
                        End Select
                    Else
                        eSourceType = eRX77SourceTypeFoler
                    End If
                ' These kinds show a message box and return before any list is built; eRet has not
                ' yet been assigned here. Any other unknown name shows the same message but goes
                ' on to build the list.
                Case CommonVB.CommonFunc.enmBackupKind.Mailer.ToString, CommonVB.CommonFunc.enmBackupKind.Browser.ToString
                    MsgBox("ありえない")
                    Return eRet
                Case Else
                    MsgBox("ありえない")
            End Select

            ' The backup root for this source type plus the generation string is the prefix that
            ' is stripped from backup paths to recover original locations.
            strTargetBase = modCommon.GetTargetBase(eSourceType, _SettingMain.tSeparateFile(CInt(cmbSetHide.Items(cmbSelBackupSet.SelectedIndex))).BackupToFolder) & GetGenerationString()

            dlgProgress.Title = "リストア一覧の作成中..."
            ' The dialog is shown modeless with this form as owner, and TopMost keeps it visible
            ' while items are processed.
            dlgProgress.Show(Me)
            dlgProgress.TopMost = True

            For Each lvItem In ListViewTmp.Items
                ' Cancel is checked once per list item. The partial list is discarded and Finally
                ' closes the dialog.
                If dlgProgress.Canceled Then
                    lstRestore.Clear()
                    eRet = modCommon.enmRetMakeList.CANCEL
                    Return eRet
                End If

                If lvItem.Checked Then
                    IsOriginalName = False
                    strPathFrom = ""
                    strPathTo = ""

                    strPathFrom = Path.Combine(FolderFrom, lvItem.Text)

                    Select Case True
                        ' A trailing separator is added before testing, and whether the path is a
                        ' folder decides between handing it to AddRestoreList and adding a single
                        ' file entry.
                        Case Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(strPathFrom))
                            strFolderTo = ""
                            strSearchFolder = ""
                            ' For a temporary destination everything goes under FolderTo, and the
                            ' search starts from the item's parent folder, which is FolderFrom.
                            If IsTemporaryFolder Then
                                strFolderTo = FolderTo
                                strSearchFolder = Path.GetDirectoryName(strPathFrom)
                            Else
                                Select Case eSourceType
                                    Case CommonVB.CommonFunc.enmRX77SourceType.NP
                                        ' Example: base "X:\b\g" and FolderFrom "X:\b\g\srv\sh"
                                        ' leave "\srv\sh", which the prefix turns into "\\srv\sh".
                                        ' The search folder collapses the doubled backslash again
                                        ' to give "X:\b\g\srv\sh".
                                        strFolderTo = "\" & FolderFrom.Replace(strTargetBase, "")
                                        strSearchFolder = strTargetBase & strFolderTo.Replace("\\", "\")
                                    Case CommonVB.CommonFunc.enmRX77SourceType.LD
                                        ' Example: a FolderLblHit of "C:\Data" becomes "C\Data"
                                        ' once the colon is removed, so the search starts at the
                                        ' base combined with "C\Data".
                                        strFolderTo = FolderLblHit
                                        strSearchFolder = Path.Combine(strTargetBase, strFolderTo.Replace(":", "").TrimStart("/"c)) ' "/home/u" is stored as home/u
                                    Case Else
                                        ' Example: base "B:\g" and item path "B:\g\Photos" leave
                                        ' "Photos", which is restored under the original special
                                        ' folder. Unlike NP and LD, this destination includes the
                                        ' item's own name.
                                        strRelative = strPathFrom.Replace(strTargetBase, "")
                                        If strRelative.StartsWith("\") Then
                                            strRelative = strRelative.Remove(0, 1)
                                        End If
                                        strFolderTo = Path.Combine(strOriginalFolder, strRelative)
                                        strSearchFolder = strPathFrom
                                End Select
                            End If

                            ' The directory, the shared list, the dialog and the counters are
                            ' passed along. A CANCEL result ends the whole build with CANCEL.
                            If modCommon.AddRestoreList(eSourceType, strTargetBase, IsTemporaryFolder, strSearchFolder, strPathFrom, strFolderTo, lstRestore, dlgProgress, cntF, cntD, False) = modCommon.enmRetMakeList.CANCEL Then
                                eRet = modCommon.enmRetMakeList.CANCEL
                                Return eRet
                            End If

                        Case Else
                            ' For files, strPathTo is first the destination folder; the file name
                            ' is appended after the existence checks below.
                            If IsTemporaryFolder Then
                                strPathTo = FolderTo
                            Else
                                Select Case eSourceType
                                    Case CommonVB.CommonFunc.enmRX77SourceType.NP
                                        strPathTo = "\" & FolderFrom.Replace(strTargetBase, "")
                                    Case CommonVB.CommonFunc.enmRX77SourceType.LD
                                        strPathTo = FolderLblHit
                                        ' strOriginalFolder is empty for FolderAtc, so only the
                                        ' stripped remainder is kept. Example: base "B:\g" and
                                        ' FolderFrom "B:\g\C\Data" give "\C\Data", then "C\Data",
                                        ' then "C:\Data" once the colon is inserted after the
                                        ' drive letter. An empty remainder makes Substring throw,
                                        ' which ends in NG.
                                        strPathTo = Path.Combine(strOriginalFolder, FolderFrom.Replace(strTargetBase, ""))
                                        If strPathTo.Substring(0, 1) = "\" Then
                                            strPathTo = strPathTo.Remove(0, 1)
                                        End If
                                        If strPathTo.Substring(1, 1) = "\" Then
                                            strPathTo = strPathTo.Insert(1, ":")
                                        End If
                                    Case Else
                                        ' The relative part comes from FolderFrom rather than the
                                        ' item path, so this is the containing folder in the
                                        ' original location.
                                        strRelative = FolderFrom.Replace(strTargetBase, "")
                                        If strRelative.StartsWith("\") Then
                                            strRelative = strRelative.Remove(0, 1)
                                        End If
                                        strPathTo = Path.Combine(strOriginalFolder, strRelative)
                                End Select
                            End If

                            ' The file is first looked up by its displayed text, then by the name
                            ' held in Tag. When RX77GetOriginalFileName succeeds, the name it
                            ' fills in is used and flagged; otherwise the backup name is kept.
                            Select Case True
                                Case File.Exists(strPathFrom)
                                    If CommonVB.CommonFunc.RX77GetOriginalFileName(strPathFrom, sbFileName) Then
                                        strPathTo = Path.Combine(strPathTo, sbFileName.ToString)
                                        IsOriginalName = True
                                    Else
                                        strPathTo = Path.Combine(strPathTo, lvItem.Text)
                                    End If
                                ' Tag must be set on every item that reaches this test, or
                                ' ToString throws and the build ends in NG.
                                Case File.Exists(Path.Combine(FolderFrom, lvItem.Tag.ToString))
                                    strPathFrom = Path.Combine(FolderFrom, lvItem.Tag.ToString)
                                    If CommonVB.CommonFunc.RX77GetOriginalFileName(strPathFrom, sbFileName) Then
                                        strPathTo = Path.Combine(strPathTo, sbFileName.ToString)
                                        IsOriginalName = True
                                    Else
                                        strPathTo = Path.Combine(strPathTo, lvItem.Tag.ToString)
                                    End If
                            End Select

                            ' Each entry has five "|"-separated fields: the source type name,
                            ' enmRestoreType.File converted to its numeric text, the source path,
                            ' the destination path, and "1" or "0" for whether an original name
                            ' was recovered.
                            lstRestore.Add(eSourceType.ToString & "|" & enmRestoreType.File & "|" & strPathFrom & "|" & strPathTo & "|" & IIf(IsOriginalName, "1", "0").ToString)
                            ' Only single files are counted here; directory contents are counted
                            ' through AddRestoreList.
                            cntF += 1
                            dlgProgress.CountUp()
                            dlgProgress.Message = "リストアリスト作成中... " & dlgProgress.Total.ToString
                    End Select
                End If
            Next

            ' OK is set only after every list item has been processed.
            eRet = modCommon.enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.OPERATION, Now, enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            ' Unlike the other methods, errors here are not rethrown. Entries already added stay
            ' in lstRestore.
            eRet = modCommon.enmRetMakeList.NG
        Finally
            ' Finally runs on every exit, including the early CANCEL and Mailer/Browser returns,
            ' so the progress dialog is always closed.
            sbFileName = Nothing
            If dlgProgress IsNot Nothing Then
                dlgProgress.Close()
            End If
        End Try

        Return eRet
    End Function

End Class
