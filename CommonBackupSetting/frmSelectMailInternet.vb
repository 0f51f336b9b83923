' A dialog that lists the mail or internet programs found on the machine and lets the user pick
' which ones to back up; in mail mode, each program also has a trash setting. On load, it fills
' two row-aligned list views from CommonFunc.MailerBrowser and the working setting. The check
' handlers keep the trash column consistent with the program column. Apply gathers the checked
' names and raises SendIncludeData, and then closes the form. Cancel closes the form without
' raising the event.
Imports CommonVB
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Public Class frmSelectMailInternet
    Inherits Form

    Public Enum enmMode
        Mail
        Internet
    End Enum
    ''' <summary>
    ''' Gives the mode, the total row count, the checked names and a flag that is True when no row
    ''' is checked. In mail mode, each name has ":0" added when its trash box is checked and ":1"
    ''' when it is not.
    ''' </summary>
    Event SendIncludeData(ByVal ActMode As enmMode, ByVal nAll As Integer, ByVal lstObject As List(Of String), ByVal IsRejectAll As Boolean)

    Private _ActMode As enmMode = enmMode.Internet
    Private _tSetting As typSetting

    ''' <summary>
    ''' Stays False while the rows are being filled, so ListViewExclude_ItemChecked ignores the
    ''' checks that the load code sets.
    ''' </summary>
    Private _isSetted As Boolean = False

    Sub New(ByVal ActMode As enmMode, ByVal tSet As typSetting)
        InitializeComponent()
        _ActMode = ActMode
        _tSetting = tSet.CloneCopy
    End Sub
    Private Sub frmSelectMailInternet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim exIcon As System.Drawing.Icon = Nothing
        Dim sMailerBrowser As String()
        Dim nCntLine As Integer
        Dim sLine As String()
        Try
            Me.SuspendLayout()
            ListViewExclude.Items.Clear()
            ImageListForIcon.Images.Clear()
            If _ActMode = enmMode.Internet Then
                ' Internet mode has no trash column, so the form is narrowed by that list's width
                ' and the list is hidden.
                Me.Width = Me.Width - ListViewTrash.Width
                ListViewTrash.Visible = False
                ListViewTrash.Enabled = False
            End If
            sMailerBrowser = CommonFunc.MailerBrowser
            For nCntLine = 0 To sMailerBrowser.Length - 1
                ' Each entry needs at least four "::" fields: name key, display text, the value
                ' given to ExistsRegKey, and the mode number that is compared with CInt(_ActMode).
                sLine = Split(sMailerBrowser(nCntLine), "::")
                If (sLine(3) <> CInt(_ActMode).ToString) Then Continue For
                ' Programs that fail the ExistsRegKey check get no row; for the others, the icon
                ' it returns goes into the image list.
                If CommonFunc.ExistsRegKey(sLine(2), exIcon) <> True Then Continue For
                ImageListForIcon.Images.Add("", exIcon)
                ListViewExclude.Items.Add(sLine(1), ImageListForIcon.Images.Count - 1)
                ListViewExclude.Items(ListViewExclude.Items.Count - 1).Name = sLine(0)
                'ゴミ箱自動掃除の有無を表示する項目
                ListViewTrash.Items.Add("")
                If sLine(0) = CommonFunc._Backup(5) Then
                    ListViewTrash.Items(ListViewExclude.Items.Count - 1).Checked = False
                    ListViewTrash.Items(ListViewExclude.Items.Count - 1).Text = "設定不可"
                End If

                If _ActMode = enmMode.Mail Then
                    Dim cntIn As Integer = 0
                    ' BackupObject and IsNotRejectTrash are read as parallel lists: cntIn counts
                    ' the position of the match. For example, a match at the third entry reads
                    ' IsNotRejectTrash(2), and its inverse becomes the trash check.
                    For Each sLine2 As String In _tSetting.BackupObject
                        If sLine2 = sLine(0) Then
                            ListViewTrash.Items(ListViewExclude.Items.Count - 1).Name = sLine2
                            ListViewTrash.Items(ListViewExclude.Items.Count - 1).Checked = Not _tSetting.IsNotRejectTrash(cntIn)
                            If sLine2 = CommonFunc._Backup(5) Then
                                ListViewTrash.Items(ListViewExclude.Items.Count - 1).Checked = False
                                ListViewTrash.Items(ListViewExclude.Items.Count - 1).Text = "設定不可"
                            End If
                            Exit For
                        End If
                        cntIn += 1
                    Next
                End If
                ' A program row starts checked only when its name appears in BackupObject.
                For Each sLine2 As String In _tSetting.BackupObject
                    If sLine2 = sLine(0) Then
                        ListViewExclude.Items(ListViewExclude.Items.Count - 1).Checked = True
                        Exit For
                    End If
                Next
            Next
            Me.ResumeLayout()
            ' The flag is set only after every row exists, which enables the automatic trash check
            ' from here on.
            _isSetted = True
            Application.UseWaitCursor = False
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S3201]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSelectMailInternet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllCancel.Click, btnAllCheck.Click
        Try
            Dim blnValue As Boolean
            ' Select Case True picks the branch whose sender test matches, so one handler serves
            ' both buttons.
            Select Case True
                Case sender Is btnAllCheck
                    blnValue = True
                Case sender Is btnAllCancel
                    blnValue = False
            End Select
            For Each lvItem As ListViewItem In Me.ListViewExclude.Items
                lvItem.Checked = blnValue
            Next
        Catch ex As Exception
            ' The error is rethrown with this method's name added to the message.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Dim lstBackupName As New List(Of String)
            'チェックを入れた項目を取得
            For Each lvItem As ListViewItem In Me.ListViewExclude.Items
                If lvItem.Checked = True Then
                    Select Case _ActMode
                        Case enmMode.Internet
                            lstBackupName.Add(lvItem.Name)
                        Case enmMode.Mail
                            'ゴミ箱除外のチェックによる処理の差
                            Select Case ListViewTrash.Items(lvItem.Index).Checked
                                Case False
                                    lstBackupName.Add(lvItem.Name & ":1")
                                Case True
                                    lstBackupName.Add(lvItem.Name & ":0")
                                Case Else
                                    Continue For
                            End Select
                    End Select
                End If
            Next
            'チェックが一つも入っていない場合は全除外
            Dim blnRejectAll As Boolean = False
            ' The expression equals the row count only when nothing was collected. For example,
            ' with 3 rows and 0 checked, 3 - 0 = 3, so every program is rejected.
            If ListViewExclude.Items.Count - lstBackupName.Count = ListViewExclude.Items.Count Then
                blnRejectAll = True
            Else
                blnRejectAll = False
            End If
            RaiseEvent SendIncludeData(_ActMode, ListViewExclude.Items.Count, lstBackupName, blnRejectAll)
            Me.Close()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub ListViewExclude_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewExclude.SelectedIndexChanged
        ' Only the first selected program row is mirrored to the trash list, and only while that
        ' list is visible.
        For Each lvItem As ListViewItem In Me.ListViewExclude.SelectedItems
            If Me.ListViewTrash.Visible = True Then
                Me.ListViewTrash.Items(lvItem.Index).Selected = True
            End If
            Exit For
        Next
    End Sub
    Private Sub ListViewExclude_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewExclude.ItemChecked
        '上のリストがチェックされたらゴミ箱も有でチェック、ただし設定不可 である場合は除く
        If _isSetted Then
            ' Checking a program turns on its trash box, except for the row named
            ' CommonFunc._Backup(5). Unchecking a program leaves the trash box as it is.
            If Me.ListViewExclude.Items(e.Item.Index).Checked = True AndAlso _
               e.Item.Name <> CommonFunc._Backup(5) Then Me.ListViewTrash.Items(e.Item.Index).Checked = True
        End If
    End Sub
    Private Sub ListViewTrash_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewTrash.ItemChecked
        ' The row named CommonFunc._Backup(5) is always forced back to unchecked and labelled
        ' "設定不可". Other rows show "有" when checked and "無" when unchecked.
        If Me.ListViewExclude.Items(e.Item.Index).Name = CommonFunc._Backup(5) Then
            e.Item.Text = "設定不可"
            e.Item.Checked = False
        Else
            Select Case e.Item.Checked
                Case False
                    e.Item.Text = "無"
                Case True
                    e.Item.Text = "有"
            End Select
        End If
    End Sub
End Class
