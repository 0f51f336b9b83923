' Edits one backup item's settings in a panel. InitControl loads the main options and the item
' into held fields, fills the combo boxes and sets every control from the item. After that, each
' control's change handler writes the new choice straight back into the held item and marks the
' panel as changed. The settings and schedule buttons open child dialogs that send their results
' back through events, and the handlers here rewrite the matching lists in the held item. Callers
' then read the result through GetData, GetChanged and GetRejectAll. InitControl must run first,
' since it fills the combo boxes and raises the flag that separates user edits from its own
' loading.
Imports System.Reflection
Imports CommonVB


''' <summary>
''' _tDataSetting is the item that every handler edits. _isSetted stays False until InitControl
''' ends, so the events fired while it loads values are not counted as edits and cannot open
''' dialogs. The combo boxes list MethodGeneration, MethodDelete and SecurityOp in array order, so a
''' selected index is the stored value. SetStatus index 0 leaves the exclusion label blank and index
''' 1 shows the exclusion marker.
''' </summary>
Public Class CommonBackupSetting
#Region "定数設定 "
    ''' <summary>世代別名</summary>
    Private ReadOnly MethodGeneration() As String = New String() _
            {"保存しない", "保存する"}

    ''' <summary>最大世代数を超えた時の名</summary>
    Private ReadOnly MethodDelete() As String = New String() _
            {"削除しない", "削除する", "時間をあけて削除する"}
    ''' <summary>バックアップ設定状況</summary>
    Private ReadOnly SetStatus() As String = New String() {"", "除外有"}
    ''' <summary>"変換しない"と"変換する"の設定</summary>
    Private ReadOnly SecurityOp() As String = New String() {"変換しない", "変換する"}

#End Region

#Region "変数設定"
    ''' <summary>オプション設定</summary>
    Private _tMainSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    ''' <summary>バックアップ項目の構造体</summary>
    Private _tDataSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting

    ''' <summary>OKクリック時に全てを対象外かのフラグ</summary>
    Private _IsRejectAll As Boolean = False
    ''' <summary>削除するかしないかのフラグ</summary>
    Private _Deleted As Boolean = False
    ''' <summary>変更したかどうか</summary>
    Private _isChanged As Boolean = False
    ''' <summary>設定が行われたかのフラグ</summary>
    Private _isSetted As Boolean = False

    ''' <summary>予定表フォーム</summary>
    Private WithEvents _frmSchedule As frmSchedule
    ''' <summary>フォルダ＆ファイル設定フォーム</summary>
    Private WithEvents _frmSelectFolderAndFile As frmSelectFolderAndFile
    ''' <summary>メーラー、インターネット選択フォーム</summary>
    Private WithEvents _frmSelectMailInternet As frmSelectMailInternet

#End Region

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        numUpDwInterval.Top = btnSchedule.Top
        ' The interval box and its label share the schedule button's row. The backup-method
        ' handler never shows the button and the box at the same time.
        lblFix1.Top = btnSchedule.Top
        ' Mono draws no text in a right-aligned NumericUpDown: the counts are shown left-aligned.
        numUpDwInterval.TextAlign = HorizontalAlignment.Left
        numUpDwGeneration.TextAlign = HorizontalAlignment.Left
        ' 除外設定を空白にする
        lblChange.Text = ""
        _isChanged = False
    End Sub

#Region "Public:外部公開(Property)"
    ''' <summary>
    ''' 保持モード
    ''' </summary>
    ''' <param name="isLite"></param>
    ''' <remarks></remarks>
    Public Sub SetModeLite(ByVal isLite As Boolean)
        ' Lite mode disables the whole panel, check box included. Passing False enables it again.
        Me.Enabled = Not (isLite)
    End Sub
    Public Sub SetChanged()
        ' Resets the change flag, so GetChanged reports False until a handler records the next
        ' edit.
        _isChanged = False
    End Sub
    Public ReadOnly Property GetChanged() As Boolean
        Get
            Return _isChanged
        End Get
    End Property
    Public ReadOnly Property GetRejectAll() As Boolean
        Get
            ' True when InitControl found no backup targets, or when the last child dialog
            ' reported that everything is excluded.
            Return _IsRejectAll
        End Get
    End Property
    Public ReadOnly Property GetData() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting
        Get
            ' The generation count is re-derived from the controls on each read. Index 0 stores
            ' zero even if the hidden spinner still holds a number, and index 1 stores the spinner
            ' value. Any other index leaves SaveGeneration as the value-changed handler last set
            ' it.
            Select Case cmbGeneration.SelectedIndex
                Case 0 '保存しない
                    _tDataSetting.SaveGeneration = 0
                Case 1 '保存する
                    _tDataSetting.SaveGeneration = numUpDwGeneration.Value
                Case Else

            End Select
            Return _tDataSetting.CloneCopy
        End Get
    End Property
    Public ReadOnly Property GetBackupPath() As String
        Get
            ' With no backup targets this returns the empty string. Otherwise it returns only the
            ' first target, the same one InitControl shows as the tooltip for folder items.
            If _tDataSetting.BackupObject.Count > 0 Then
                Return _tDataSetting.BackupObject(0)
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property Deleted() As Boolean
        Get
            Deleted = _Deleted
        End Get
        Set(ByVal Value As Boolean)
            _Deleted = Value
        End Set
    End Property

    Public Property SelectedIndex() As Integer
        Get
            ' Read back from the panel manager, so it reflects the panel actually shown.
            SelectedIndex = PanelManagerSet.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            'チェックボックスを使用不可にしておく
            chkBox.Enabled = False
            ' Values 0 to 4 select ManagedPanel11 to ManagedPanel15, and only 0 enables the check
            ' box again. Any other value keeps the current panel but still leaves the check box
            ' disabled.
            Select Case Value
                Case 0
                    PanelManagerSet.SelectedPanel = ManagedPanel11
                    chkBox.Enabled = True
                Case 1
                    PanelManagerSet.SelectedPanel = ManagedPanel12
                Case 2
                    PanelManagerSet.SelectedPanel = ManagedPanel13
                Case 3
                    PanelManagerSet.SelectedPanel = ManagedPanel14
                Case 4
                    PanelManagerSet.SelectedPanel = ManagedPanel15

            End Select

        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return chkBox.Checked
        End Get

        Set(ByVal value As Boolean)
            ' Assigning a different value raises chkBox_CheckedChanged, which updates IsDoAct and
            ' the enabled state of the other controls. After InitControl has finished, it may also
            ' open the selection dialog.
            chkBox.Checked = value
        End Set

    End Property
#End Region

#Region "Private"


#Region "Control"
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        ' Opens the child dialog that matches the item's kind and passes it the held item. Nothing
        ' is read back after ShowDialog returns: results arrive only through the SendIncludeData
        ' and SendRejectData handlers below, which rewrite _tDataSetting.
        Try
            Application.UseWaitCursor = True

            '種別にかかわらない個別設定は、子メニュー表示
            Select Case _tDataSetting.BackupKind
                ' Mailer and Browser share one dialog class, so the inner Select only picks its
                ' mode and one Dispose covers both.
                Case CommonFunc.enmBackupKind.Mailer, CommonFunc.enmBackupKind.Browser
                    Select Case _tDataSetting.BackupKind
                        Case CommonFunc.enmBackupKind.Mailer
                            _frmSelectMailInternet = New frmSelectMailInternet(frmSelectMailInternet.enmMode.Mail, _tDataSetting)
                            _frmSelectMailInternet.ShowDialog(Me)
                        Case CommonFunc.enmBackupKind.Browser
                            _frmSelectMailInternet = New frmSelectMailInternet(frmSelectMailInternet.enmMode.Internet, _tDataSetting)
                            _frmSelectMailInternet.ShowDialog(Me)
                    End Select
                    _frmSelectMailInternet.Dispose()
                Case Else
                    ' Every other kind gets the folder-and-file dialog, which also receives the
                    ' main options.
                    _frmSelectFolderAndFile = New frmSelectFolderAndFile(_tMainSetting, _tDataSetting)
                    _frmSelectFolderAndFile.ShowDialog(Me)
                    _frmSelectFolderAndFile.Dispose()
            End Select
            Application.UseWaitCursor = False

        Catch ex As Exception
            ' Each handler in this panel rewraps a failure the same way: as an
            ' ApplicationException carrying the message, then the failing method's name on a new
            ' line.
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' 日にち指定のボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Dim i As Integer

        Try
            _frmSchedule = New frmSchedule
            Dim tSchdle As New frmSchedule.typSchdule
            tSchdle.Initialize()
            ' SchduleMode is a bit mask with one bit per IsWeek entry. The value 31, bits 0 to 4
            ' all set, is read as every week.
            tSchdle.IsEveryWeek = (_tDataSetting.SchduleMode = 31)
            For i = 0 To UBound(tSchdle.IsWeek)
                ' Bit i of the mask gives IsWeek(i). For example, a mode of 5 (binary 101) marks
                ' IsWeek(0) and IsWeek(2).
                tSchdle.IsWeek(i) = ((_tDataSetting.SchduleMode >> i And 1) = 1)
            Next
            Dim ArrSchdle() As String
            Dim strSchdle As String
            For i = 0 To UBound(_tDataSetting.DayOfWeek)
                For Each strSchdle In _tDataSetting.DayOfWeek(i)
                    ' Stored entries have the form written by _frmSchedule_SendSchduleData: the
                    ' column index, a colon, then the value. So "05:30" in DayOfWeek(2) sets
                    ' SettingDay(2, 5) to 30 by implicit conversion. An entry without a colon
                    ' throws when index 1 is read.
                    ArrSchdle = Split(strSchdle, ":")

                    tSchdle.SettingDay(i, ArrSchdle(0)) = ArrSchdle(1)
                Next
            Next

            ' The schedule form starts from this state. Any edits come back only through the
            ' SendSchduleData handler below.
            _frmSchedule.InfoSchedule = tSchdle
            _frmSchedule.ShowDialog(Me)

            _frmSchedule.Dispose()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' バックアップの種類の設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbBackupMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBackupMethod.SelectedIndexChanged
        Try
            'バックアップメソッドを保存
            Select Case _tDataSetting.BackupKind
                Case CommonFunc.enmBackupKind.Mailer
                    _tDataSetting.BackupKindMailer = CommonFunc.GetEnumBackupKindMailer(cmbBackupMethod.SelectedIndex)
                Case CommonFunc.enmBackupKind.Browser
                    _tDataSetting.BackupKindBrowser = CommonFunc.GetEnumBackupKindInternet(cmbBackupMethod.SelectedIndex)
                Case Else
                    _tDataSetting.BackupKindFolder = CommonFunc.GetEnumBackupKindFolder(cmbBackupMethod.SelectedIndex)
            End Select

            ' The schedule controls then follow the method. Index 0 shows the interval box, but
            ' only for Mailer and Browser. Index 1 shows the schedule button. Index 2 hides all of
            ' them.
            Select Case cmbBackupMethod.SelectedIndex
                Case 0 '定期的に
                    btnSchedule.Enabled = False
                    btnSchedule.Visible = False

                    Select Case _tDataSetting.BackupKind
                        Case CommonFunc.enmBackupKind.Mailer, CommonFunc.enmBackupKind.Browser
                            ' A control that is shown is enabled only if the item is checked, so
                            ' an unchecked panel shows it greyed out.
                            If chkBox.Checked Then
                                numUpDwInterval.Enabled = True
                            End If
                            numUpDwInterval.Visible = True
                            lblFix1.Enabled = True
                            lblFix1.Visible = True

                        Case Else
                            numUpDwInterval.Enabled = False
                            numUpDwInterval.Visible = False
                            lblFix1.Enabled = False
                            lblFix1.Visible = False
                    End Select
                Case 1 '日にち指定する
                    numUpDwInterval.Enabled = False
                    numUpDwInterval.Visible = False
                    lblFix1.Enabled = False
                    lblFix1.Visible = False
                    If chkBox.Checked Then
                        btnSchedule.Enabled = True
                    End If
                    btnSchedule.Visible = True

                Case 2 'すぐに
                    btnSchedule.Enabled = False
                    btnSchedule.Visible = False

                    numUpDwInterval.Enabled = False
                    numUpDwInterval.Visible = False
                    lblFix1.Enabled = False
                    lblFix1.Visible = False
            End Select

            ' This also runs when InitControl sets the first index; InitControl clears the flag
            ' again at its end.
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' 定期問う場合間隔を設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub numUpDwInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numUpDwInterval.ValueChanged
        Try
            ' Copied into the item on every change, including the assignment InitControl makes
            ' when the stored interval is non-zero.
            _tDataSetting.BackupInterval = numUpDwInterval.Value
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' 最大世代数を設定内容によって設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbGeneration_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGeneration.SelectedIndexChanged
        Try
            ' Only visibility and enabled state change here. The stored count is corrected when
            ' GetData is read.
            Select Case cmbGeneration.SelectedIndex
                Case 0 '保存しない
                    numUpDwGeneration.Visible = False
                    numUpDwGeneration.Enabled = False
                    lblFix2.Visible = False
                    lblFix2.Enabled = False
                Case 1 '保存する
                    numUpDwGeneration.Visible = True
                    numUpDwGeneration.Enabled = True
                    lblFix2.Visible = True
                    lblFix2.Enabled = True

            End Select

            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' 世代数の変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub numUpDwGeneration_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numUpDwGeneration.ValueChanged
        Try
            ' Written straight into SaveGeneration. GetData later replaces it with zero when 保存しない
            ' is selected.
            _tDataSetting.SaveGeneration = numUpDwGeneration.Value
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' 最大世代数を超えた時の設定の変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbDelMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelMethod.SelectedIndexChanged
        Try
            ' Stored as the index, matching the order of MethodDelete.
            _tDataSetting.DeleteMode = cmbDelMethod.SelectedIndex

            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' チェックボックスが変更された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBox.CheckedChanged
        Try
            ' IsDoAct follows the check box on every change, including the one InitControl makes.
            _tDataSetting.IsDoAct = chkBox.Checked

            '初期設定後で指定された場合、自動的に設定メニューを呼び出し
            If _isSetted Then
                If chkBox.Checked Then
                    If _tDataSetting.BackupKind = CommonFunc.enmBackupKind.Mailer Or _tDataSetting.BackupKind = CommonFunc.enmBackupKind.Browser Then
                        btnSet_Click(sender, e)
                    End If
                End If
            End If


            ' The editing controls follow the check box, even the interval box and schedule button
            ' that the current method hides. This changes only Enabled, so hidden controls stay
            ' hidden.
            btnSet.Enabled = chkBox.Checked
            cmbBackupMethod.Enabled = chkBox.Checked
            btnSchedule.Enabled = chkBox.Checked
            numUpDwInterval.Enabled = chkBox.Checked

            cmbGeneration.Enabled = chkBox.Checked
            numUpDwGeneration.Enabled = chkBox.Checked
            cmbDelMethod.Enabled = chkBox.Checked
            cmbCnvFileName.Enabled = chkBox.Checked

            'メールアプリ・インターネットは削除動作が無意味
            If _tDataSetting.BackupKind = CommonFunc.enmBackupKind.Mailer Or _tDataSetting.BackupKind = CommonFunc.enmBackupKind.Browser Then
                cmbDelMethod.Enabled = False
            End If

            '初期設定が行われた時にイベントが発生するが、変更扱いとしない
            If _isSetted Then
                _isChanged = True

            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' 変換設定の内容が変更された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbCnvFileName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCnvFileName.SelectedIndexChanged
        Try

            ' Indexes 0 and 1 follow SecurityOp order. Any other index leaves SecurityMode
            ' unchanged but still marks a change.
            Select Case cmbCnvFileName.SelectedIndex
                Case 0 '変換しない
                    _tDataSetting.SecurityMode = False
                Case 1 '変換する
                    _tDataSetting.SecurityMode = True
            End Select
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region "Event : 子フォームからの情報受信"

    ''' <summary>
    ''' 定期予定表からの受信分
    ''' </summary>
    ''' <param name="tSchdule"></param>
    ''' <remarks></remarks>
    Private Sub _frmSchedule_SendSchduleData(ByVal tSchdule As frmSchedule.typSchdule) Handles _frmSchedule.SendSchduleData
        Dim i As Integer
        Dim j As Integer

        Try

            ' Every week is stored as 31. Otherwise each checked IsWeek(i) adds 2^i, so IsWeek(1)
            ' and IsWeek(3) give 2 + 8 = 10. This is the inverse of the decoding in
            ' btnSchedule_Click.
            If tSchdule.IsEveryWeek = True Then
                _tDataSetting.SchduleMode = 31
            Else
                _tDataSetting.SchduleMode = 0
                For i = 0 To UBound(tSchdule.IsWeek)
                    If tSchdule.IsWeek(i) = True Then
                        _tDataSetting.SchduleMode += CInt(Math.Pow(2, i))
                    End If
                Next
            End If

            ' Each day list is rebuilt from scratch. Only non-negative cells are kept, as a
            ' two-digit column index and a two-digit value joined by a colon, so SettingDay(2, 5)
            ' = 30 becomes "05:30" in DayOfWeek(2). DayOfWeek needs at least as many entries as
            ' SettingDay's first dimension.
            For i = 0 To UBound(tSchdule.SettingDay)
                _tDataSetting.DayOfWeek(i).Clear()
                For j = 0 To UBound(tSchdule.SettingDay, 2)
                    If tSchdule.SettingDay(i, j) >= 0 Then
                        'データ追加
                        _tDataSetting.DayOfWeek(i).Add(j.ToString("00") & ":" & tSchdule.SettingDay(i, j).ToString("00"))
                    End If
                Next
            Next

            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' フォルダ＆ファイル設定からの受信分
    ''' </summary>
    ''' <param name="lstFolder"></param>
    ''' <param name="lstFile"></param>
    ''' <param name="lstBackup"></param>
    ''' <remarks></remarks>
    Private Sub _frmSelectFolderAndFile_SendRejectData(ByVal lstFolder As System.Collections.Generic.List(Of String), ByVal lstFile As System.Collections.Generic.List(Of String), ByVal lstBackup As System.Collections.Generic.List(Of String), ByVal IsRejectAll As Boolean) Handles _frmSelectFolderAndFile.SendRejectData
        Try
            ' All three lists are cleared and refilled from the dialog, so a list the dialog sends
            ' empty clears that part of the item.
            _tDataSetting.RejectFolder.Clear()
            _tDataSetting.RejectFolder.InsertRange(0, lstFolder)
            _tDataSetting.RejectFile.Clear()
            _tDataSetting.RejectFile.InsertRange(0, lstFile)
            _tDataSetting.BackupObject.Clear()
            _tDataSetting.BackupObject.InsertRange(0, lstBackup)

            ' The label shows the exclusion marker when at least one file or folder is excluded,
            ' and stays blank when both lists are empty.
            _IsRejectAll = IsRejectAll
            '設定されているかどうか
            lblChange.Text = IIf(_tDataSetting.RejectFile.Count = 0 And _tDataSetting.RejectFolder.Count = 0, SetStatus(0), SetStatus(1)).ToString


            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' メーラー、インターネット選択からの受信分
    ''' </summary>
    ''' <param name="eActMode"></param>
    ''' <param name="nAll"></param>
    ''' <param name="lstObject"></param>
    ''' <remarks></remarks>
    Private Sub _frmSelectMailAndInternet_SendIncludeData(ByVal eActMode As frmSelectMailInternet.enmMode, ByVal nAll As Integer, ByVal lstObject As System.Collections.Generic.List(Of String), ByVal IsRejectAll As Boolean) Handles _frmSelectMailInternet.SendIncludeData
        Try

            ' Internet mode takes the dialog's list as BackupObject. Mail mode rebuilds
            ' BackupObject and IsNotRejectTrash together, one entry each per object, so index k in
            ' both lists refers to the same object. In either mode the label stays blank only when
            ' lstObject holds nAll entries: 3 of 3 is blank, 2 of 3 shows the marker.
            _IsRejectAll = IsRejectAll
            Select Case eActMode
                Case frmSelectMailInternet.enmMode.Internet
                    _tDataSetting.BackupObject = lstObject
                Case frmSelectMailInternet.enmMode.Mail
                    _tDataSetting.BackupObject.Clear()
                    _tDataSetting.IsNotRejectTrash.Clear()
                    Dim ArrStr() As String = Nothing

                    For Each strChange As String In lstObject
                        ' Each mail entry is a name and a flag split at the colon. "abc:1" adds
                        ' abc and True, and any other flag adds False. An entry without a colon
                        ' throws on ArrStr(1).
                        ArrStr = strChange.Split(New Char() {CChar(":")})
                        _tDataSetting.BackupObject.Add(ArrStr(0))
                        ' 配列の未は更新の有無
                        If ArrStr(1) = "1" Then
                            _tDataSetting.IsNotRejectTrash.Add(True)
                        Else
                            _tDataSetting.IsNotRejectTrash.Add(False)
                        End If

                    Next strChange
            End Select
            '設定されているかどうか
            lblChange.Text = IIf(nAll = lstObject.Count, SetStatus(0), SetStatus(1)).ToString
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
#End Region

#End Region

#Region "メソッド定義"

    ''' <summary>
    ''' 初期設定を受け付ける
    ''' </summary>
    ''' <param name="tMainSetting">動作オプション</param>
    ''' <param name="tDataSetting">設定値</param>
    ''' <param name="Location">起動する場所</param>
    ''' <param name="StrCheckBox">チェックボックスに表示する文字列</param>
    ''' <param name="IsCheck">チェックの有無</param>
    ''' <param name="BackColor">背景色</param>
    ''' <param name="IsNoUse">使用不可フラグ（読み取り件数がゼロの時初期に使用不能にする）</param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal tMainSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain, ByVal tDataSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting, ByVal Location As Point, _
                           ByVal StrCheckBox As String, ByVal IsCheck As Boolean, ByVal BackColor As Color, Optional ByVal IsNoUse As Boolean = False)
        '------------------------------------------------------------------
        'checkBox初期設定
        '------------------------------------------------------------------
        Dim IsLoading As Boolean = True

        ' Every editing control starts disabled. The handlers fired by the assignments below
        ' enable them again, chiefly chkBox_CheckedChanged, which fires only if IsCheck differs
        ' from the box's current state.
        Try
            '設定が確定するまで使用不能にしておく
            btnSet.Enabled = False
            cmbBackupMethod.Enabled = False
            numUpDwInterval.Enabled = False
            btnSchedule.Enabled = False
            cmbGeneration.Enabled = False
            numUpDwGeneration.Enabled = False
            cmbDelMethod.Enabled = False
            cmbCnvFileName.Enabled = False

            '初期設定値の取り込み
            _tMainSetting = tMainSetting.CloneCopy
            ' From here on the handlers edit only these held values, obtained through CloneCopy
            ' from the arguments.
            _tDataSetting = tDataSetting.CloneCopy

            'バックアップ対象が無ければ何もしない
            If _tDataSetting.BackupObject.Count = 0 Then
                ' An item with no backup targets counts as everything excluded until a dialog
                ' reports otherwise.
                _IsRejectAll = True
            End If


            BorderStyle = Windows.Forms.BorderStyle.None
            'パネル以外の色
            Me.BackColor = BackColor
            Me.Location = Location


            'パネルの色
            PanelManagerSet.BackColor = BackColor
            ManagedPanel11.BackColor = BackColor
            ManagedPanel12.BackColor = BackColor
            ManagedPanel13.BackColor = BackColor
            ManagedPanel14.BackColor = BackColor

            '各コントロールへの値設定
            'コンボボックスの設定
            SetCmbItem(_tDataSetting.BackupKind)

            ' The combo items are filled by SetCmbItem at this point, so the index assignments
            ' below are valid. The check state is set before the backup method so that the method
            ' handler sees it when deciding what to enable. Because _isSetted is still False, no
            ' dialog opens and no change is recorded.
            chkBox.Text = StrCheckBox
            chkBox.Checked = IsCheck
            ' Folder items show their first path as the check box tooltip.
            If _tDataSetting.BackupKind = CommonFunc.enmBackupKind.FolderAtc AndAlso _tDataSetting.BackupObject.Count > 0 Then
                ToolTipPath.SetToolTip(chkBox, _tDataSetting.BackupObject(0))
            End If


            ' Each assignment below that changes a control's value fires that control's handler,
            ' which writes the selection back into _tDataSetting and sets _isChanged. The flag is
            ' cleared at the end.
            Select Case _tDataSetting.BackupKind
                Case CommonFunc.enmBackupKind.Mailer
                    cmbBackupMethod.SelectedIndex = _tDataSetting.BackupKindMailer
                Case CommonFunc.enmBackupKind.Browser
                    cmbBackupMethod.SelectedIndex = _tDataSetting.BackupKindBrowser
                Case Else
                    cmbBackupMethod.SelectedIndex = _tDataSetting.BackupKindFolder
            End Select
            ' A stored interval of zero leaves the spinner at its designer value, and
            ' BackupInterval stays zero.
            If _tDataSetting.BackupInterval <> 0 Then
                numUpDwInterval.Value = _tDataSetting.BackupInterval
            End If

            ' A count of zero means 保存しない. Any other count selects 保存する and loads the count into
            ' the spinner.
            If _tDataSetting.SaveGeneration = 0 Then
                cmbGeneration.SelectedIndex = 0 '保存しない
            Else
                cmbGeneration.SelectedIndex = 1 '保存する
                numUpDwGeneration.Value = _tDataSetting.SaveGeneration
            End If
            ' DeleteMode holds the index (0 to 2, in MethodDelete order). A value outside that
            ' range raises ArgumentOutOfRangeException.
            cmbDelMethod.SelectedIndex = _tDataSetting.DeleteMode


            Select Case _tDataSetting.BackupKind
                Case CommonFunc.enmBackupKind.Mailer, CommonFunc.enmBackupKind.Browser
                    Dim nCount As Integer = 0
                    ' The candidates are the entries of CommonFunc.MailerBrowser for this kind.
                    ' Each entry is split on "::" and counted when its third field names an
                    ' existing registry key. The label stays blank when BackupObject holds exactly
                    ' that count, for example 2 found and 2 selected, and shows the marker
                    ' otherwise.
                    Dim arrChange() As String = ExtractionKind(CommonFunc.MailerBrowser, _tDataSetting.BackupKind)

                    Dim arrSource() As String
                    For nLoop As Integer = 0 To arrChange.Length - 1
                        arrSource = Split(arrChange(nLoop), "::")
                        'メーラー名がレジストリに記録されているか？
                        If CommonFunc.ExistsRegKey(arrSource(2), Nothing) Then
                            nCount += 1
                        End If
                    Next nLoop
                    lblChange.Text = IIf(_tDataSetting.BackupObject.Count = nCount, SetStatus(0), SetStatus(1)).ToString
                ' Blank only for the running OS's default exclusions, with at least one target and
                ' no excluded file. On XP or other, the only excluded folder must be My Pictures.
                ' On Vista, exactly My Music then My Pictures, in that order. On Windows 7, no
                ' excluded folders. Any other OS value leaves the label as it was.
                Case CommonFunc.enmBackupKind.MyDocuments
                    '除外設定 :ファイル・フォルダでなく、内容であるためIsRejectAllの設定状況を使用


                    Select Case CommonFunc.GetOsVersion
                        Case CommonFunc.enmOsKind.WindowsXpOrOther
                            lblChange.Text = IIf(_tDataSetting.BackupObject.Count > 0 AndAlso _
                                                (_tDataSetting.RejectFile.Count = 0 And _tDataSetting.RejectFolder.Count = 1) AndAlso _
                                                _tDataSetting.RejectFolder(0) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures), SetStatus(0), SetStatus(1)).ToString

                        Case CommonFunc.enmOsKind.WindowsVista
                            lblChange.Text = IIf(_tDataSetting.BackupObject.Count > 0 AndAlso _
                                                 (_tDataSetting.RejectFile.Count = 0 And _tDataSetting.RejectFolder.Count = 2) AndAlso _
                                                (_tDataSetting.RejectFolder(0) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyMusic) And _tDataSetting.RejectFolder(1) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)), SetStatus(0), SetStatus(1)).ToString

                        Case CommonFunc.enmOsKind.Windows7
                            lblChange.Text = IIf(_tDataSetting.BackupObject.Count > 0 AndAlso _
                                                (_tDataSetting.RejectFile.Count = 0 And _tDataSetting.RejectFolder.Count = 0), SetStatus(0), SetStatus(1)).ToString

                    End Select
                ' Every other kind needs at least one target and no excluded file or folder for a
                ' blank label.
                Case Else
                    '除外設定 :ファイル・フォルダ、又はメーラー・インターネットの内容であるためIsRejectAllの設定状況を使用
                    lblChange.Text = IIf(_tDataSetting.BackupObject.Count > 0 AndAlso _
                                         (_tDataSetting.RejectFile.Count = 0 And _tDataSetting.RejectFolder.Count = 0), SetStatus(0), SetStatus(1)).ToString
            End Select


            ' Selects the SecurityOp entry that matches the stored flag; its handler writes the
            ' flag straight back.
            Select Case _tDataSetting.SecurityMode
                Case False
                    cmbCnvFileName.SelectedIndex = 0 ' "変換しない"
                Case True
                    cmbCnvFileName.SelectedIndex = 1 ' "変換する"
            End Select

            ' Mailer and Browser hide the file-name conversion choice, though its value is still
            ' loaded above.
            Select Case _tDataSetting.BackupKind
                Case CommonFunc.enmBackupKind.Mailer, CommonFunc.enmBackupKind.Browser
                    cmbCnvFileName.Visible = False
                Case Else
                    cmbCnvFileName.Visible = True
            End Select

            ' IsNoUse overrides IsCheck: the box is cleared and the whole panel disabled. Because
            ' _isSetted is still False, no dialog opens.
            If IsNoUse Then
                chkBox.Checked = False
                Me.Enabled = False
            End If


            PanelManagerSet.SelectedPanel = ManagedPanel11
            ' Only now is the change flag cleared and _isSetted raised, so every edit from here on
            ' counts as a user change.
            _isChanged = False
            _isSetted = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' 種類を個別に取り出す（メール・インターネットの取り出しを行う）
    ''' </summary>
    ''' <param name="StrObjects">抽出元</param>
    ''' <param name="eBackupKind">抽出する種類</param>
    ''' <returns>抽出後内容</returns>
    ''' <remarks></remarks>
    Private Function ExtractionKind(ByVal StrObjects() As String, ByVal eBackupKind As CommonFunc.enmBackupKind) As String()
        Try
            Dim arrResult() As String = Nothing
            Dim strKind As String = ""
            ' The kind code is field 3 of each "::"-separated entry: "0" for Mailer and "1" for
            ' Browser. Only these two kinds have a code.
            Select Case eBackupKind
                Case CommonFunc.enmBackupKind.Mailer
                    strKind = "0"
                Case CommonFunc.enmBackupKind.Browser
                    strKind = "1"
            End Select
            Dim nOutCount As Integer = 0

            For nLoop As Integer = 0 To StrObjects.Length - 1
                Dim arrSource() As String = Split(StrObjects(nLoop), "::")
                If arrSource(3) = strKind Then
                    ' Matches are appended one at a time, growing the array by one slot each, so
                    ' the source order is kept. With no match the result is Nothing.
                    ReDim Preserve arrResult(nOutCount)
                    arrResult(nOutCount) = StrObjects(nLoop)
                    nOutCount += 1
                End If
            Next nLoop
            Return arrResult
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    Private Sub SetCmbItem(ByVal eBackupKind As CommonFunc.enmBackupKind)
        Try
            ' The cleared combos are refilled in their constant order, so each index equals the
            ' value the handlers store.
            Me.cmbBackupMethod.Items.Clear()
            Me.cmbGeneration.Items.Clear()
            Me.cmbDelMethod.Items.Clear()

            Dim lstActionKind() As String = Nothing
            ' The method list depends on the kind, which is why cmbBackupMethod's index is stored
            ' in a field for that kind.
            Select Case eBackupKind
                Case CommonFunc.enmBackupKind.Browser
                    lstActionKind = CommonFunc.MethodBackupInternet
                Case CommonFunc.enmBackupKind.Mailer
                    lstActionKind = CommonFunc.MethodBackupMailer
                Case Else
                    lstActionKind = CommonFunc.MethodBackupFolder
            End Select
            For Each lstStr As String In lstActionKind
                Me.cmbBackupMethod.Items.Add(lstStr)
            Next

            For Each lstStr As String In Me.MethodGeneration
                Me.cmbGeneration.Items.Add(lstStr)
            Next
            For Each lstStr As String In Me.MethodDelete
                Me.cmbDelMethod.Items.Add(lstStr)
            Next
            For Each lstStr As String In Me.SecurityOp
                Me.cmbCnvFileName.Items.Add(lstStr)
            Next
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod.Name)
        End Try


    End Sub

#End Region

End Class
