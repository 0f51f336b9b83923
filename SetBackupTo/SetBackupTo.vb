' A user control that shows, edits and adds one backup-destination setting across seven managed
' panels: a confirm view, an edit page, a delete page and a four-step add wizard. The caller runs
' InitControl to build one drive tile per drive name and reset the page, then PutAddData to load a
' setting into the working record _tSeparateFileAdd. SelectedPage then moves between pages,
' copying text-box values into that record on specific page transitions. GetAddData hands the
' record back. Event handlers keep the record's compression and encryption flags and the
' _isChanged flag current. Passphrases are held in encrypted form and decrypted only to fill text
' boxes or to count asterisks.
Imports ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile
Imports System.IO
Imports CommonVB.CommonFunc

Public Class SetBackupTo
    ''' <summary>
    ''' Confirm is the first member, value 0, so the Static PrevPage in SelectedPage starts out as
    ''' Confirm before any page has been shown.
    ''' </summary>
    Enum enmPage
        Confirm
        Edit
        Delete
        Add1
        Add2
        Add3
        Add4
    End Enum
    ''' <summary>
    ''' Holds one drive tile per drive name, rebuilt on every InitControl call; SelectedPage scans
    ''' it for the checked tile on the Add1 to Add2 step.
    ''' </summary>
    Dim _DispDriveInfoSav As List(Of DispDriveInfo.DispDriveInfo)
    ''' <summary>
    ''' The working setting record: PutAddData fills it, the handlers and SelectedPage write into
    ''' it, and GetAddData returns a CloneCopy of it.
    ''' </summary>
    Dim _tSeparateFileAdd As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile
    ''' <summary>
    ''' Set only by the destroy-data radio buttons and read through GetDestroy; it stays False until
    ''' rdbDestroyData2 becomes checked.
    ''' </summary>
    Dim _IsDestroyData As Boolean = False
    ''' <summary>
    ''' Follows whichever export radio button was last checked.
    ''' </summary>
    Dim _isExportSet As Boolean = False
    ''' <summary>
    ''' Cleared when the first export option raises its event, and set from the chosen folder or
    ''' from txtOutFile otherwise; PathExport returns it only while rdbExport2 is unchecked.
    ''' </summary>
    Dim _ExportFileName As String = ""
    ''' <summary>
    ''' Root of the drive tile chosen on Add1, for example "E:\", compared against the Add2 folder's
    ''' root in SelectedPage.
    ''' </summary>
    Dim _SelDrive As String = ""
    ''' <summary>
    ''' Set to True by nearly every input handler; InitControl and SetChanged reset it to False.
    ''' </summary>
    Dim _isChanged As Boolean = False
    ''' <summary>
    ''' Replaced by the InitControl argument and passed to each drive tile's constructor.
    ''' </summary>
    Dim _timeOut As Integer = 5000
    Public Sub New()
        InitializeComponent()
        ' Mono scales the pages to its fonts but not the fixed size of the control, which then cut
        ' off the folder buttons: the fixed size follows the scaled pages (unchanged on Windows).
        Me.MaximumSize = PanelManagerBackupTo.Size
        Me.MinimumSize = PanelManagerBackupTo.Size
    End Sub
    ReadOnly Property GetDestroy() As Boolean
        Get
            Return _IsDestroyData
        End Get
    End Property
    ''' <summary>
    ''' Resets the change flag to False, so GetChanged afterwards reports only edits made after this
    ''' call.
    ''' </summary>
    Public Sub SetChanged()
        _isChanged = False
    End Sub
    ReadOnly Property GetChanged() As Boolean
        Get
            Return _isChanged
        End Get
    End Property
    ''' <summary>
    ''' Reads the radio button directly rather than _isExportSet, so the value is current even if no
    ''' CheckedChanged event has fired yet.
    ''' </summary>
    ReadOnly Property IsExport() As Boolean
        Get
            Return rdbExport2.Checked
        End Get
    End Property
    ''' <summary>
    ''' Returns the Add2 text box itself, so a path the user typed is visible here before
    ''' SelectedPage copies it into the record.
    ''' </summary>
    ReadOnly Property GetPathTo() As String
        Get
            Return txtAdd2Folder.Text
        End Get
    End Property
    ''' <summary>
    ''' Example: with rdbExport2 checked and txtOutFile holding "C:\Out", the result is "C:\Out";
    ''' with it unchecked, the result is the stored _ExportFileName, which the rdbExport1 handler
    ''' sets to "".
    ''' </summary>
    ReadOnly Property PathExport() As String
        Get
            If rdbExport2.Checked = True Then
                Return txtOutFile.Text
            End If
            Return _ExportFileName
        End Get
    End Property
    ''' <summary>
    ''' Loads a setting into the control and fills the confirm labels. The disk-usage label is only
    ''' rewritten when the drive is ready; otherwise it keeps whatever text it had before.
    ''' </summary>
    WriteOnly Property PutAddData() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile
        Set(ByVal value As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile)
            _tSeparateFileAdd = value.CloneCopy()

            lblVarConfirm2.Text = _tSeparateFileAdd.BackupToFolder
            lblVarConfirm3.Text = _tSeparateFileAdd.Nickname
            lblVarConfirm4.Text = _tSeparateFileAdd.Comment
            lblVarConfirm5.Text = ("圧縮 " & IIf(_tSeparateFileAdd.IsCompress, "有り", "無し").ToString())
            lblVarConfirm6.Text = ("暗号化 " & IIf(_tSeparateFileAdd.IsEncryption, "有り", "無し").ToString())
            ' Shows one asterisk per character of the decrypted passphrase, for example "abcd"
            ' gives "****"; an empty passphrase leaves the label empty.
            lblVarConfirmPassphrase.Text = New String("*"c, DoDecryptPassphrase(_tSeparateFileAdd.PassPhrase).Length)
            ' Disk figures come from the root of the backup folder, for example "D:\Backup" gives
            ' the drive "D:\".
            Dim d As New System.IO.DriveInfo(System.IO.Path.GetPathRoot(_tSeparateFileAdd.BackupToFolder))
            If (d.IsReady = True) Then
                ' CnvUnit gets the bytes used (total minus free) and the bytes free, and returns
                ' them as two display strings in that order.
                Dim t As String() = CommonVB.CommonFunc.CnvUnit(CommonVB.CommonFunc.enmCalUnitType.Byte, d.TotalSize - d.AvailableFreeSpace, d.AvailableFreeSpace)
                lblVarConfirmDiskFree.Text = "使用領域：" & t(0) & " 空き領域：" & t(1)
            End If
            DispDriveInfoAlone.SetDriveName(True) = _tSeparateFileAdd.BackupToFolder
        End Set
    End Property
    ''' <summary>
    ''' Builds a file name only once: the volume name, an underscore, a 14-digit timestamp and
    ''' ".cfg". Because it is written back into the record, later calls return the same name.
    ''' </summary>
    ReadOnly Property GetAddData() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile
        Get
            If _tSeparateFileAdd.FileName = "" Then
                _tSeparateFileAdd.FileName = DispDriveInfoAlone.GetVolume & "_" & Now.ToString("yyyyMMddHHmmss") & ".cfg"
            End If
            Return _tSeparateFileAdd.CloneCopy()
        End Get
    End Property
    ''' <summary>
    ''' Validates the Edit page in order: empty folder, missing folder, then passphrase mismatch,
    ''' stopping at the first failure. Only when every check passes are the edited values copied
    ''' into the record.
    ''' </summary>
    Function CheckEditInput() As Boolean
        Try
            If txtEditBackupTo.Text = "" Then
                MessageBox.Show(Me, "バックアップ先が未入力です。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEditBackupTo.Focus()
                Return False
            End If
            ' The folder text is passed through AddFolderSlash before the existence check, but the
            ' unmodified text is what gets stored further down.
            If IO.Directory.Exists(AddFolderSlash(txtEditBackupTo.Text)) = False Then
                MessageBox.Show(Me, "バックアップ先が存在しません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEditBackupTo.Focus()
                Return False

            End If
            ' The mismatch check is skipped whenever the passphrase box is disabled, which
            ' SelectedPage does each time it opens the Edit page.
            If txtEditPassphrase.Enabled = True AndAlso _
            _tSeparateFileAdd.IsEncryption = True AndAlso _
            txtEditPassphrase.Text <> txtEditReEnter.Text Then
                MessageBox.Show(Me, "確認用入力暗号パスワードが違います。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            _tSeparateFileAdd.BackupToFolder = txtEditBackupTo.Text
            _tSeparateFileAdd.Nickname = txtEditNickName.Text
            _tSeparateFileAdd.Comment = txtEditComment.Text
            ' With encryption unchecked, an encrypted empty string is stored, so
            ' DoDecryptPassphrase later yields "" and the passphrase buttons turn off.
            If chkBoxEditEncryption.Checked = True Then
                _tSeparateFileAdd.PassPhrase = DoEncryptPassphrase(txtEditPassphrase.Text)
            Else
                _tSeparateFileAdd.PassPhrase = DoEncryptPassphrase("")
            End If

            Return True

        Catch ex As Exception
            ' Every method here that rethrows wraps the message together with the method's name,
            ' so the caller sees where the failure arose.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' IsAdd clears all inputs and leaves the control marked as changed. IsOutSide keeps the
    ''' current panel instead of switching to Confirm.
    ''' </summary>
    Sub InitControl(ByVal sing As CommonVB.SingletonDrives, ByVal timeOut As Integer, Optional ByVal IsAdd As Boolean = False, _
                    Optional ByVal IsOutSide As Boolean = False)
        Try
            Dim d As DispDriveInfo.DispDriveInfo
            Dim cnt As Integer
            _timeOut = timeOut
            If IsAdd = True Then
                InitTextBox()
            End If
            _DispDriveInfoSav = New List(Of DispDriveInfo.DispDriveInfo)

            Me.SuspendLayout()
            ' Disposes from the last control to the first because disposing removes the control
            ' from the collection, and forward indexing would skip every other item.
            For k As Integer = PanelAdd1.Controls.Count - 1 To 0 Step -1
                PanelAdd1.Controls(k).Dispose()
            Next
            cnt = 0
            For Each drvNam As String In sing.DriveNames()
                d = New DispDriveInfo.DispDriveInfo(_timeOut)
                _DispDriveInfoSav.Add(d)
                _DispDriveInfoSav(cnt).Visible = False
                ' The tile is added to the form's collection first and then moved under PanelAdd1
                ' by setting Parent.
                Me.Controls.Add(_DispDriveInfoSav(cnt))
                _DispDriveInfoSav(cnt).Parent = PanelAdd1
                _DispDriveInfoSav(cnt).Left = 32
                ' Stacks the tiles with an 8-pixel gap; for example, tiles 40 high sit at tops 6,
                ' 54 and 102.
                _DispDriveInfoSav(cnt).Top = 6 + (8 + _DispDriveInfoSav(cnt).Height) * cnt
                _DispDriveInfoSav(cnt).Tag = cnt.ToString
                _DispDriveInfoSav(cnt).SetDriveName(False) = drvNam
                _DispDriveInfoSav(cnt).Visible = True
                cnt += 1
            Next
            ' Checking the first tile guarantees that the Add1 to Add2 step finds a drive whenever
            ' at least one drive name exists.
            If (_DispDriveInfoSav.Count > 0) Then
                _DispDriveInfoSav(0).Checked = True
            End If

            If IsOutSide = False Then
                PanelManagerBackupTo.SelectedPanel = ChangePanel(enmPage.Confirm)
            End If
            Me.ResumeLayout()
            ' InitTextBox and the tile setup fire TextChanged handlers that set the flag, so it is
            ' reset here after they have run.
            _isChanged = False
            If IsAdd = True Then
                _isChanged = True
            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Empties every label and text box on all pages. It leaves radio buttons, check boxes and the
    ''' working record untouched.
    ''' </summary>
    Private Sub InitTextBox()
        Try


            lblVarConfirm2.Text = ""
            lblVarConfirm3.Text = ""
            lblVarConfirm4.Text = ""
            lblVarConfirm5.Text = ""
            lblVarConfirm6.Text = ""
            lblVarConfirmPassphrase.Text = ""
            lblVarConfirmDiskFree.Text = ""

            txtEditBackupTo.Text = ""
            txtEditNickName.Text = ""
            txtEditComment.Text = ""
            txtEditPassphrase.Text = ""
            txtEditReEnter.Text = ""

            txtOutFile.Text = ""

            txtAdd2Folder.Text = ""
            txtAdd2Nickname.Text = ""
            txtAdd2Commnet.Text = ""

            txtAdd3Passphrase.Text = ""
            txtAdd3ReEnter.Text = ""

            lblVarAdd42.Text = ""
            lblVarAdd43.Text = ""
            lblVarAdd44.Text = ""
            lblVarAdd45.Text = ""
            lblVarAdd46.Text = ""
            lblVarAddPass.Text = ""
            lblVarAdd4Free.Text = ""
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Acts on the pair (previous page, requested page): each known transition validates and copies
    ''' data before the panel is switched. On a failed check it returns False and stays on the
    ''' current page. NoCheck skips the validation but still copies the values.
    ''' </summary>
    Function SelectedPage(ByVal ePage As enmPage, Optional ByVal NoCheck As Boolean = False) As Boolean
        Try
            Static PrevPage As enmPage
            ' Coming back from the add summary refreshes the confirm labels from the record, in
            ' the same way PutAddData does.
            If PrevPage = enmPage.Add4 And ePage = enmPage.Confirm Then
                lblVarConfirm2.Text = _tSeparateFileAdd.BackupToFolder
                lblVarConfirm3.Text = _tSeparateFileAdd.Nickname
                lblVarConfirm4.Text = _tSeparateFileAdd.Comment
                lblVarConfirm5.Text = ("圧縮 " & IIf(_tSeparateFileAdd.IsCompress, "有り", "無し").ToString())
                lblVarConfirm6.Text = ("暗号化 " & IIf(_tSeparateFileAdd.IsEncryption, "有り", "無し").ToString())
                lblVarConfirmPassphrase.Text = New String("*"c, DoDecryptPassphrase(_tSeparateFileAdd.PassPhrase).Length)

                Dim d As New System.IO.DriveInfo(System.IO.Path.GetPathRoot(_tSeparateFileAdd.BackupToFolder))
                If (d.IsReady = True) Then
                    Dim t As String() = CommonVB.CommonFunc.CnvUnit(CommonVB.CommonFunc.enmCalUnitType.Byte, d.TotalSize - d.AvailableFreeSpace, d.AvailableFreeSpace)
                    lblVarConfirmDiskFree.Text = "使用領域：" & t(0) & " 空き領域：" & t(1)
                End If

            End If
            ' Takes the first checked tile. The Add2 folder is reset only when it is empty or lies
            ' on another root; for example, with "E:\" selected, "D:\Backup" becomes "E:\" and the
            ' nickname is cleared, while "E:\Data" is kept.
            If PrevPage = enmPage.Add1 And ePage = enmPage.Add2 Then
                For Each drv As DispDriveInfo.DispDriveInfo In _DispDriveInfoSav
                    If drv.Checked = True Then
                        DispDriveInfoAlone.SetDriveName(True) = drv.GetLogicalDrive
                        _SelDrive = drv.GetLogicalDrive
                        Exit For
                    End If
                Next
                If (txtAdd2Folder.Text.Trim = "" OrElse _SelDrive <> System.IO.Path.GetPathRoot(txtAdd2Folder.Text)) Then
                    txtAdd2Folder.Text = _SelDrive
                    txtAdd2Nickname.Text = ""
                End If
            End If
            ' Copies the folder, nickname and comment into the record only on this forward step,
            ' so edits made on Add2 are lost if the user leaves by any other route.
            If PrevPage = enmPage.Add2 And ePage = enmPage.Add3 Then
                If NoCheck = False AndAlso txtAdd2Folder.Text.Trim = "" Then
                    MessageBox.Show(Me, "バックアップ先を設定してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                _tSeparateFileAdd.BackupToFolder = txtAdd2Folder.Text
                _tSeparateFileAdd.Nickname = txtAdd2Nickname.Text
                _tSeparateFileAdd.Comment = txtAdd2Commnet.Text

            End If
            ' Encryption checks run in order: empty passphrase, empty re-entry, then mismatch.
            ' Choosing no encryption has already emptied the boxes, so an encrypted empty string
            ' is stored.
            If PrevPage = enmPage.Add3 And ePage = enmPage.Add4 Then
                If NoCheck = False AndAlso rdbAdd3Encryption2.Checked = True Then
                    If txtAdd3Passphrase.Text = "" Then
                        MessageBox.Show(Me, "暗号パスワードを入力してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    If txtAdd3Passphrase.Text <> "" And txtAdd3ReEnter.Text = "" Then
                        MessageBox.Show(Me, "確認暗号パスワードを入力してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    If txtAdd3Passphrase.Text <> txtAdd3ReEnter.Text Then
                        MessageBox.Show(Me, "確認暗号パスワードが違います。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                End If
                _tSeparateFileAdd.PassPhrase = DoEncryptPassphrase(txtAdd3Passphrase.Text)
                lblVarAdd42.Text = _tSeparateFileAdd.BackupToFolder
                lblVarAdd43.Text = _tSeparateFileAdd.Nickname
                lblVarAdd44.Text = _tSeparateFileAdd.Comment
                lblVarAdd45.Text = ("圧縮 " & IIf(_tSeparateFileAdd.IsCompress, "有り", "無し").ToString())
                lblVarAdd46.Text = ("暗号化 " & IIf(_tSeparateFileAdd.IsEncryption, "有り", "無し").ToString())
                ' The summary counts asterisks from the plain text box rather than from the
                ' record, which gives the same length as the stored value.
                lblVarAddPass.Text = New String("*"c, txtAdd3Passphrase.Text.Length)

                lblVarAdd4Free.Text = DispDriveInfoAlone.GetInfo
            End If
            ' Uses the same three checks as the Add3 step. The passphrase is stored even when the
            ' box is disabled, in which case it holds the decrypted value loaded on entry.
            If PrevPage = enmPage.Edit And ePage = enmPage.Confirm Then
                If NoCheck = False AndAlso chkBoxEditEncryption.Checked = True Then
                    If txtEditPassphrase.Text = "" Then
                        MessageBox.Show(Me, "暗号パスワードを入力してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    If txtEditPassphrase.Text <> "" And txtEditReEnter.Text = "" Then
                        MessageBox.Show(Me, "確認暗号パスワードを入力してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    If txtEditPassphrase.Text <> txtEditReEnter.Text Then
                        MessageBox.Show(Me, "確認暗号パスワードが違います。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                End If
                _tSeparateFileAdd.PassPhrase = DoEncryptPassphrase(txtEditPassphrase.Text)

                lblVarConfirm2.Text = _tSeparateFileAdd.BackupToFolder
                lblVarConfirm3.Text = _tSeparateFileAdd.Nickname
                lblVarConfirm4.Text = _tSeparateFileAdd.Comment
                lblVarConfirm5.Text = ("圧縮 " & IIf(_tSeparateFileAdd.IsCompress, "有り", "無し").ToString())
                lblVarConfirm6.Text = ("暗号化 " & IIf(_tSeparateFileAdd.IsEncryption, "有り", "無し").ToString())
                lblVarConfirmPassphrase.Text = New String("*"c, txtEditPassphrase.Text.Length)
                lblVarConfirmDiskFree.Text = DispDriveInfoAlone.GetInfo
            End If
            ' Assigning Checked can fire the check-box handlers, which enable the passphrase boxes
            ' and set _isChanged. The disabling lines that follow must come after these
            ' assignments so that the page always opens with those controls locked.
            If ePage = enmPage.Edit Then
                txtEditBackupTo.Text = _tSeparateFileAdd.BackupToFolder
                txtEditNickName.Text = _tSeparateFileAdd.Nickname
                txtEditComment.Text = _tSeparateFileAdd.Comment
                chkBoxEditCompression.Checked = _tSeparateFileAdd.IsCompress
                chkBoxEditEncryption.Checked = _tSeparateFileAdd.IsEncryption
                ' The same decrypted text goes into both boxes, so an unchanged passphrase passes
                ' the mismatch checks.
                Dim s As String = DoDecryptPassphrase(_tSeparateFileAdd.PassPhrase)
                txtEditPassphrase.Text = s
                txtEditReEnter.Text = s

                chkBoxEditCompression.Enabled = False
                chkBoxEditEncryption.Enabled = False

                txtEditPassphrase.Enabled = False
                txtEditReEnter.Enabled = False
                lblFixEdit5.Enabled = False
                lblFixEdit6.Enabled = False
                lblFixEdit7.Enabled = False
                lblFixEdit8.Enabled = False
                lblFixEdit81.Enabled = False
            End If
            ' Enables both view buttons from the stored record. On Add3 the button therefore
            ' reflects the record's passphrase, not the text currently typed.
            If DoDecryptPassphrase(_tSeparateFileAdd.PassPhrase) = "" Then
                btnConfirmPassphrase1.Enabled = False
                btnConfirmPassphrase2.Enabled = False
            Else
                btnConfirmPassphrase1.Enabled = True
                btnConfirmPassphrase2.Enabled = True
            End If

            ' PrevPage is updated only after the panel switch succeeds. Every Return False above
            ' leaves PrevPage on the old page, so a retry runs the same transition checks again.
            PanelManagerBackupTo.SelectedPanel = ChangePanel(ePage)

            PrevPage = ePage
            Return True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Maps each page to its panel; any value outside the enum falls through to the confirm panel.
    ''' </summary>
    Private Function ChangePanel(ByVal ePage As enmPage) As PanelController.Controls.ManagedPanel
        Try
            Select Case ePage
                Case enmPage.Confirm
                    Return ManagedPanelConfirm
                Case enmPage.Edit
                    Return ManagedPanelEdit
                Case enmPage.Delete
                    Return ManagedPanelDelete
                Case enmPage.Add1
                    Return ManagedPanelAdd1
                Case enmPage.Add2
                    Return ManagedPanelAdd2
                Case enmPage.Add3
                    Return ManagedPanelAdd3
                Case enmPage.Add4
                    Return ManagedPanelAdd4
            End Select
            Return ManagedPanelConfirm
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' The dialog opens on the drive currently shown, and the chosen path is accepted only when
    ''' CheckDriveCanNotUse returns True. The inner and outer handlers report different error codes.
    ''' </summary>
    Private Sub btnEditRefer_Click(sender As Object, e As EventArgs) Handles btnEditRefer.Click
        Try
            Dim FolderBrowserDialogEdit As FolderBrowserDialog
            Try
                FolderBrowserDialogEdit = New FolderBrowserDialog()
                'フォルダを選択するダイアログを表示する
                With FolderBrowserDialogEdit
                    .RootFolder = Environment.SpecialFolder.MyComputer
                    .SelectedPath = DispDriveInfoAlone.GetLogicalDrive
                    .ShowNewFolderButton = True
                    .Description = "バックアップ先フォルダを指定してください"
                    If (.ShowDialog() = DialogResult.OK AndAlso CommonVB.CommonFunc.CheckDriveCanNotUse(.SelectedPath)) Then
                        txtEditBackupTo.Text = .SelectedPath
                    End If
                End With
                FolderBrowserDialogEdit.Dispose()
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "Air Back エラー [S4301]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4302]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also fires when SelectedPage sets Checked while opening Edit, so simply opening that page
    ''' marks the control as changed.
    ''' </summary>
    Private Sub chkBoxEditCompression_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoxEditCompression.CheckedChanged
        Try
            _tSeparateFileAdd.IsCompress = chkBoxEditCompression.Checked
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking empties both passphrase boxes, so the next Edit to Confirm step stores an
    ''' encrypted empty passphrase. The labels lblFixEdit5 and lblFixEdit6 are not toggled here.
    ''' </summary>
    Private Sub chkBoxEditEncryption_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoxEditEncryption.CheckedChanged
        Try
            _tSeparateFileAdd.IsEncryption = chkBoxEditEncryption.Checked
            txtEditPassphrase.Enabled = chkBoxEditEncryption.Checked
            txtEditReEnter.Enabled = chkBoxEditEncryption.Checked
            lblFixEdit7.Enabled = chkBoxEditEncryption.Checked
            lblFixEdit8.Enabled = chkBoxEditEncryption.Checked
            lblFixEdit81.Enabled = chkBoxEditEncryption.Checked
            If chkBoxEditEncryption.Checked = False Then
                txtEditPassphrase.Text = ""
                txtEditReEnter.Text = ""
            End If
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub


    ''' <summary>
    ''' One handler serves both buttons: the first shows the typed Add3 text, and the second shows
    ''' the decrypted stored passphrase.
    ''' </summary>
    Private Sub btnConfirmPassphrase_Click(sender As Object, e As EventArgs) Handles btnConfirmPassphrase1.Click, btnConfirmPassphrase2.Click
        Try

            Dim dlg As New dlgCheckPassphrase
            Select Case True
                Case sender Is btnConfirmPassphrase1
                    dlg.SetPassphrase = txtAdd3Passphrase.Text
                Case sender Is btnConfirmPassphrase2
                    dlg.SetPassphrase = DoDecryptPassphrase(_tSeparateFileAdd.PassPhrase)
            End Select
            dlg.ShowDialog(Me)
            dlg.Dispose()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4303]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The flag changes only for the button that becomes checked. The event from the button being
    ''' unchecked still sets _isChanged.
    ''' </summary>
    Private Sub rdbDestroyData_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDestroyData1.CheckedChanged, _
    rdbDestroyData2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbDestroyData1
                    If rdbDestroyData1.Checked = True Then
                        _IsDestroyData = False
                    End If
                Case sender Is rdbDestroyData2
                    If rdbDestroyData2.Checked = True Then
                        _IsDestroyData = True
                    End If
            End Select
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The enabled states and _ExportFileName follow the button that raised the event whatever its
    ''' Checked value, so when both events fire on a switch, the later one decides the final state.
    ''' </summary>
    Private Sub rdbExport_CheckedChanged(sender As Object, e As EventArgs) Handles rdbExport1.CheckedChanged, rdbExport2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbExport1
                    lblFix34.Enabled = False
                    txtOutFile.Enabled = False
                    btnRefer.Enabled = False
                    If rdbExport1.Checked = True Then
                        _isExportSet = False
                    End If
                    _ExportFileName = ""
                Case sender Is rdbExport2
                    lblFix34.Enabled = True
                    txtOutFile.Enabled = True
                    btnRefer.Enabled = True
                    If rdbExport2.Checked = True Then
                        _isExportSet = True
                    End If
                    _ExportFileName = txtOutFile.Text
            End Select
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Selects a folder, not a file. Cancelling clears the text box but leaves _ExportFileName at
    ''' its previous value.
    ''' </summary>
    Private Sub btnRefer_Click(sender As Object, e As EventArgs) Handles btnRefer.Click
        Try
            With FolderBrowserDialogForBackupTo
                .ShowNewFolderButton = True
                .Description = "設定ファイルをエクスポートするフォルダを選択してください。"
                .RootFolder = Environment.SpecialFolder.Desktop
                If .ShowDialog(Me) = DialogResult.OK Then
                    txtOutFile.Text = .SelectedPath
                    _ExportFileName = .SelectedPath
                Else
                    txtOutFile.Text = ""
                End If
            End With
            FolderBrowserDialogForBackupTo.Dispose()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4304]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The nickname defaults to the chosen path only when it is blank. Example: picking "F:\Photos"
    ''' while the display shows "E:\" switches the drive display to "F:\".
    ''' </summary>
    Private Sub btnAdd2Refer_Click(sender As Object, e As EventArgs) Handles btnAdd2Refer.Click
        Try
            With FolderBrowserDialogForBackupTo
                'フォルダを選択するダイアログを表示する
                .Description = "バックアップ先フォルダを指定してください"
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = DispDriveInfoAlone.GetLogicalDrive
                .ShowNewFolderButton = True
                If (.ShowDialog() = DialogResult.OK AndAlso CommonVB.CommonFunc.CheckDriveCanNotUse(.SelectedPath)) Then
                    txtAdd2Folder.Text = .SelectedPath
                    If txtAdd2Nickname.Text.Trim = "" Then
                        txtAdd2Nickname.Text = .SelectedPath
                    End If

                    'Change Display setDriveName
                    If DispDriveInfoAlone.GetLogicalDrive <> System.IO.Path.GetPathRoot(.SelectedPath) Then
                        DispDriveInfoAlone.SetDriveName(True) = System.IO.Path.GetPathRoot(.SelectedPath)
                    End If
                End If
            End With
            FolderBrowserDialogForBackupTo.Dispose()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4305]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Counts the carriage returns already in the comment. When five or more exist, the Enter key
    ''' is swallowed, which limits the comment to six lines.
    ''' </summary>
    Private Sub txtAdd2Commnet_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAdd2Commnet.KeyPress
        Try
            Dim cnt As Integer = 0
            Dim s As String
            If Asc(e.KeyChar) <> 13 Then
                Exit Sub
            End If
            For k As Integer = 0 To txtAdd2Commnet.Text.Length - 1
                s = txtAdd2Commnet.Text.Substring(k, 1)
                If Asc(s) = 13 Then
                    cnt += 1
                End If
            Next
            If cnt >= 5 Then
                e.Handled = True
            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the compression choice straight into the record; only the button that becomes checked
    ''' changes the flag.
    ''' </summary>
    Private Sub rdbAdd3Compression_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAdd3Compression1.CheckedChanged, _
    rdbAdd3Compression2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbAdd3Compression1
                    If rdbAdd3Compression1.Checked = True Then
                        _tSeparateFileAdd.IsCompress = False
                    End If
                Case sender Is rdbAdd3Compression2
                    If rdbAdd3Compression2.Checked = True Then
                        _tSeparateFileAdd.IsCompress = True
                    End If
            End Select
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Choosing no encryption empties and locks both passphrase boxes. The record's passphrase
    ''' itself is only rewritten on the Add3 to Add4 step.
    ''' </summary>
    Private Sub rdbAdd3Encryption_CheckedChanged(sender As Object, e As EventArgs) Handles _
    rdbAdd3Encryption1.CheckedChanged, _
    rdbAdd3Encryption2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbAdd3Encryption1
                    If rdbAdd3Encryption1.Checked = True Then
                        lblFixAdd33.Enabled = False
                        lblFixAdd34.Enabled = False
                        txtAdd3Passphrase.Enabled = False
                        txtAdd3ReEnter.Enabled = False
                        txtAdd3Passphrase.Text = ""
                        txtAdd3ReEnter.Text = ""
                        txtAdd3Passphrase.ReadOnly = True
                        txtAdd3ReEnter.ReadOnly = True
                        _tSeparateFileAdd.IsEncryption = False
                    End If
                Case sender Is rdbAdd3Encryption2
                    If rdbAdd3Encryption2.Checked = True Then
                        lblFixAdd33.Enabled = True
                        lblFixAdd34.Enabled = True
                        txtAdd3Passphrase.Enabled = True
                        txtAdd3ReEnter.Enabled = True
                        txtAdd3Passphrase.ReadOnly = False
                        txtAdd3ReEnter.ReadOnly = False
                        _tSeparateFileAdd.IsEncryption = True
                    End If
            End Select
            _isChanged = True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Same five-line-break limit as the Add2 comment box, applied to the Edit page comment.
    ''' </summary>
    Private Sub txtEditComment_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditComment.KeyPress
        Try
            Dim cnt As Integer = 0
            Dim s As String
            If Asc(e.KeyChar) <> 13 Then
                Exit Sub
            End If
            For k As Integer = 0 To txtEditComment.Text.Length - 1
                s = txtEditComment.Text.Substring(k, 1)
                If Asc(s) = 13 Then
                    cnt += 1
                End If
            Next
            If cnt >= 5 Then
                e.Handled = True
            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' If the text consists entirely of characters with code 1, any key press clears it first; an
    ''' empty box matches trivially and stays empty.
    ''' </summary>
    Private Sub txtPassphrase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEditPassphrase.KeyPress, txtEditReEnter.KeyPress

        Dim s As String = DirectCast(sender, System.Windows.Forms.TextBox).Text
        If New String(ChrW(1), s.Length) = s Then
            DirectCast(sender, System.Windows.Forms.TextBox).Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Delete does not raise KeyPress, so the same clearing check is repeated here for that key
    ''' only.
    ''' </summary>
    Private Sub txtPassphrase_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtEditPassphrase.PreviewKeyDown, txtEditReEnter.PreviewKeyDown
        Dim s As String = DirectCast(sender, System.Windows.Forms.TextBox).Text
        If e.KeyCode = Keys.Delete Then
            If New String(ChrW(1), s.Length) = s Then
                DirectCast(sender, System.Windows.Forms.TextBox).Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Programmatic changes count as well, such as InitTextBox or SelectedPage loading the Edit
    ''' page, so SetChanged is needed to clear the flag afterwards.
    ''' </summary>
    Private Sub isChanged(ByVal sender As Object, e As EventArgs) Handles txtEditPassphrase.TextChanged, _
    txtEditReEnter.TextChanged, txtAdd2Folder.TextChanged, txtOutFile.TextChanged, txtAdd3ReEnter.TextChanged, _
    txtAdd3Passphrase.TextChanged, txtAdd2Nickname.TextChanged, txtEditNickName.TextChanged, txtEditBackupTo.TextChanged, txtEditComment.TextChanged, _
    txtAdd2Commnet.TextChanged
        _isChanged = True
    End Sub
End Class
