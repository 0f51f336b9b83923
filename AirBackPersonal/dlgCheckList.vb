''' <summary>
''' Shows, as one grid row per backup object, the settings of every checked registration card, then
''' resizes the grid and form to fit up to ten rows. Callers must set SetAfterData and SetChecked
''' before the form loads, because Load reads both and builds the grid only once. Entry i of the
''' checked array flags card i of tSetting. The OK and Cancel buttons close the dialog with the
''' matching DialogResult.
''' </summary>
Public Class dlgCheckList

    ''' <summary>
    ''' Card settings whose tSetting list is walked by index in Load.
    ''' </summary>
    Private _tSeparateSettings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    '---------------------------------------------------------------------------
    '処理内容　：登録カード一覧のチェック情報
    '処理概要　：
    '入力　　　：なし
    '出力　　　：なし
    '備考　　　：
    '---------------------------------------------------------------------------
    Private _IsChecked() As Boolean

    '---------------------------------------------------------------------------
    '処理内容　：登録カード一覧のカードデータのセット
    '処理概要　：
    '入力　　　：なし
    '出力　　　：なし
    '備考　　　：
    '---------------------------------------------------------------------------
    Public WriteOnly Property SetAfterData() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
        Set(ByVal value As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings)
            ' Only stored here; the grid is filled in Load, so a value set after the form has
            ' loaded is not shown.
            _tSeparateSettings = value
        End Set
    End Property

    '---------------------------------------------------------------------------
    '処理内容　：登録カード一覧のチェック情報のセット
    '処理概要　：
    '入力　　　：なし
    '出力　　　：なし
    '備考　　　：
    '---------------------------------------------------------------------------
    Public WriteOnly Property SetChecked() As Boolean()
        Set(ByVal value() As Boolean)
            ' Keeps the caller's array, which is read index-aligned with tSetting.
            _IsChecked = value
        End Set
    End Property


    Private Sub dlgCheckList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            SuspendLayout()

            ' The designer height is kept so the form can later grow or shrink by exactly the
            ' amount the grid changes.
            Dim orgHeight As Integer = DataGridViewList.Height

            DataGridViewList.RowCount = 0
            ' Counts the grid rows written so far. It is separate from idx because a card adds one
            ' row per backup object, and an unchecked card adds none.
            Dim row As Integer = 0
            '登録カード一覧のカードデータのセット
            For idx As Integer = 0 To _tSeparateSettings.tSetting.Count - 1
                ' Cards with no matching flag are skipped rather than read out of range. For
                ' example, with 5 cards and 3 flags, cards 3 and 4 are not listed.
                If idx >= _IsChecked.Length Then
                    Continue For
                End If

                If _IsChecked(idx) = False Then
                    Continue For
                End If

                With _tSeparateSettings.tSetting.Item(idx)
                    ' A card with an empty BackupObject list adds no rows.
                    For obj As Integer = 0 To .BackupObject.Count - 1

                        ' RowCount is grown first so that the index row exists before its cells
                        ' are written.
                        DataGridViewList.RowCount += 1

                        'バックアップ対象
                        DataGridViewList.Item(0, row).Value = _
                            CommonVB.CommonFunc.BackupKind(CInt(.BackupKind))

                        'ﾊﾞｯｸｱｯﾌﾟ対象について
                        Select Case (.BackupKind)
                            ' Mailer and browser objects go through GetMailerBrowerName with 0 to
                            ' get a display name; any other kind shows the stored object string as
                            ' is.
                            Case CommonVB.CommonFunc.enmBackupKind.Mailer, _
                                CommonVB.CommonFunc.enmBackupKind.Browser
                                DataGridViewList.Item(1, row).Value = _
                                CommonVB.CommonFunc.GetMailerBrowerName(.BackupObject.Item(obj), 0)
                            Case Else
                                DataGridViewList.Item(1, row).Value = .BackupObject.Item(obj)
                        End Select

                        'ﾊﾞｯｸｱｯﾌﾟ方式
                        Select Case (.BackupKind)
                            ' Only folder-type kinds fill the exclusion column 2; for mailer and
                            ' browser rows it is left unset.
                            Case CommonVB.CommonFunc.enmBackupKind.Mailer
                                DataGridViewList.Item(3, row).Value = _
                                CommonVB.CommonFunc.MethodBackupMailer(.BackupKindMailer)
                            Case CommonVB.CommonFunc.enmBackupKind.Browser
                                DataGridViewList.Item(3, row).Value = _
                                CommonVB.CommonFunc.MethodBackupInternet(.BackupKindBrowser)
                            Case Else
                                Dim ReMarkKind As Integer = 0
                                ' For FolderAtc, one folder entry on Windows 2000 or two on XP or
                                ' other are not counted as exclusions. For example, on XP with 2
                                ' reject folders and 0 reject files, column 2 stays blank.
                                If .BackupKind = CommonVB.CommonFunc.enmBackupKind.FolderAtc Then
                                    Select Case CommonVB.CommonFunc.GetOsVersion()
                                        Case CommonVB.CommonFunc.enmOsKind.enmWindows2000
                                            ReMarkKind = 1
                                        Case CommonVB.CommonFunc.enmOsKind.WindowsXpOrOther
                                            ReMarkKind = 2
                                    End Select
                                End If

                                '除外有無. false:除外なし
                                If .RejectFile.Count = 0 And .RejectFolder.Count - ReMarkKind = 0 Then
                                    '除外有無
                                    DataGridViewList.Item(2, row).Value = ""
                                Else
                                    '除外有無
                                    DataGridViewList.Item(2, row).Value = "有"
                                End If

                                'フォルダはフォルダ方式が固定
                                DataGridViewList.Item(3, row).Value = _
                                CommonVB.CommonFunc.MethodBackupFolder(.BackupKindFolder)

                        End Select


                        '世代数
                        Select Case (.SaveGeneration)
                            ' Any nonzero generation count shows as saved.
                            Case 0
                                DataGridViewList.Item(4, row).Value = "保存しない"
                            Case Else
                                DataGridViewList.Item(4, row).Value = "保存する"
                        End Select

                        '世代管理
                        Select Case (.DeleteMode)
                            ' A DeleteMode other than 0, 1 or 2 leaves column 5 empty.
                            Case 0
                                '常に削除しない
                                DataGridViewList.Item(5, row).Value = "削除しない"
                            Case 1
                                DataGridViewList.Item(5, row).Value = "削除する"
                            Case 2
                                DataGridViewList.Item(5, row).Value = "時間をあけて削除する"
                        End Select

                        Select Case (.BackupKind)
                            'メーラの場合フォントは変換なし
                            Case CommonVB.CommonFunc.enmBackupKind.Mailer, _
                                CommonVB.CommonFunc.enmBackupKind.Browser
                                ' Column 6 is blank for mailer and browser rows; other kinds show
                                ' the SecurityMode setting.
                                DataGridViewList.Item(6, row).Value = ""
                            Case Else
                                Select Case .SecurityMode
                                    Case True
                                        '変換する
                                        DataGridViewList.Item(6, row).Value = "変換する"
                                    Case False
                                        '変換しない
                                        DataGridViewList.Item(6, row).Value = "変換しない"
                                End Select
                        End Select

                        ' The row index advances only after all the columns of this object are
                        ' written.
                        row += 1
                    Next obj
                End With
            Next idx

            With DataGridViewList


                ' The height is the row template height times the visible rows plus one for the
                ' header, plus 2. The rows are capped at 10, so with a height of 22 and 3 rows
                ' this gives 90, and with 15 rows it gives 244 and the grid scrolls.
                .Height = .RowTemplate.Height * (Math.Min(row, 10) + 1) + 2
                ' The form is resized by the grid's change so the controls below it keep their
                ' spacing.
                If orgHeight > .Height Then
                    Me.Height -= (orgHeight - .Height)
                ElseIf orgHeight < .Height Then
                    Me.Height += (.Height - orgHeight)
                End If

            End With



            '先頭行の選択を外す
            DataGridViewList.ClearSelection()

            ' Layout is resumed on both paths so an error does not leave it suspended.
            ResumeLayout()

        Catch ex As Exception
            ResumeLayout()
            ' The form is the message box owner; after the message the dialog stays open with
            ' whatever rows were filled.
            MessageBox.Show(Me, _
                ex.Message, "AirBack エラー [M0401]", _
                MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub dlgCheckList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    '---------------------------------------------------------------------------
    '処理内容　：「はい」ボタンのクリック処理
    '処理概要　：「OK」を返してダイアログを閉じる
    '入力　　　：なし
    '出力　　　：なし
    '---------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' DialogResult is set before Close so the caller of ShowDialog receives OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Cancel is returned explicitly for the Cancel button.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub


End Class
