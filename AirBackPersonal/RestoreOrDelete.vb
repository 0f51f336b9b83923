' Restores or deletes a batch of backup entries chosen in the UI, shows a progress dialog while it
' works, and shows a result dialog or message at the end. DoAction is the entry point. For a
' restore it writes a marker file in the per-user STATUS folder, runs GoRestore, then removes
' every marker that has the restore extension; for a delete it runs GoDelete. Each list entry is a
' pipe-separated string whose fields give the source kind, the type code, the paths and, for
' restores, an extra flag. GoRestore sends plain items through a native restore call and mail
' kinds through a native mailer call, logs each entry and each change of kind, and at the end
' merges per-kind OK/NG counts into a daily INI status file. The progress dialog in _pd is shared
' by both paths and by the native progress callback, which reads its Canceled flag.
Imports System.IO
Imports CommonVB.CommonFunc
Imports System.Runtime.InteropServices
Imports System.Text


''' <summary>
''' Holds one progress dialog at a time in _pd. GoRestore and GoDelete each create their own dialog
''' and close it in their Finally block, so each DoAction call gets a fresh one.
''' </summary>
Public Class RestoreOrDelete
    Implements IDisposable

    ''' <summary>
    ''' Chooses the branch in DoAction. Delete also allows DoAction to show a short message box
    ''' instead of the counts dialog when isDispEasyResult is set.
    ''' </summary>
    Public Enum enmActModeUI As Integer
        Restore
        Delete
    End Enum
    ''' <summary>
    ''' Internal answer returned by ConfirmOverWrite. ALL means overwrite this file and every later
    ''' one without asking again. CANCEL makes GoRestore return True at once.
    ''' </summary>
    Private Enum enmDlgRet
        YES
        ALL
        NO
        CANCEL
    End Enum

    ''' <summary>
    ''' A success and failure pair for one source kind. WriteIniFileValue stores it as "OK,NG" and
    ''' AddIniFileValue parses that text back.
    ''' </summary>
    Private Structure typCount
        Dim OK As Integer
        Dim NG As Integer
    End Structure
    ''' <summary>
    ''' Per-kind tally that CountUpRestore builds during GoRestore and WriteStatusFile saves. It is
    ''' a structure local, so every count starts at zero. The field names are also used as the INI
    ''' key names in WriteStatusFile.
    ''' </summary>
    Private Structure typRestoreCount
        Dim DT As typCount   '  -データファイル
        Dim MD As typCount   '  -メールDB(.DBX)
        Dim MM As typCount   '  -メールメッセージ(.MBX)
        Dim MP As typCount   '  -メール添付ファイル
        Dim OE As typCount   '  -OE5,6メール
        Dim OL As typCount   '  -Outlookメール
        Dim TB As typCount   '  -Thunderbirdメール
        Dim WM As typCount
        Dim WL As typCount
        Dim BK As typCount   '  -OE5,6アドレス
        Dim IE As typCount   '  -IE
        Dim FF As typCount   '  -FireFox
        Dim LN As typCount   '  -その他ファイル
    End Structure

#Region "win32api"
    'メール用
    Private Structure typOption                     '構造体(mailer dll)
        ''' <summary>
        ''' Option block passed by reference to the mailer restore call. The strings are marshaled
        ''' as native strings, matching the CharSet.Auto used on the import.
        ''' </summary>
        <MarshalAs(UnmanagedType.LPTStr)> Dim szTemporaryFolder As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szMediabaseFolder As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szTargetTempFile As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szMessageCaption As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szIncludeFiles As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szExcludeFiles As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szIncludeFolders As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szExcludeFolders As String
        <MarshalAs(UnmanagedType.LPTStr)> Dim szLogFolder As String
        Dim nIncludeFileAttributes As Integer
        Dim nExcludeFileAttributes As Integer
        Dim nIncludeFolderAttributes As Integer
        Dim nExcludeFolderAttributes As Integer
        Dim nGeneration As Integer
        Dim isShutdownBackup As Boolean
        ''' <summary>
        ''' Sets every string to empty and every number and flag to zero or False, so no field is
        ''' Nothing when the structure is marshaled. GoRestore calls it before it fills in the
        ''' temporary folder, the log folder and the caption.
        ''' </summary>
        Public Sub initialize()
            szTemporaryFolder = ""
            szMediabaseFolder = ""
            szTargetTempFile = ""
            szMessageCaption = ""
            szIncludeFiles = ""
            szExcludeFiles = ""
            szIncludeFolders = ""
            szExcludeFolders = ""
            szLogFolder = ""
            nIncludeFileAttributes = 0
            nExcludeFileAttributes = 0
            nIncludeFolderAttributes = 0
            nExcludeFolderAttributes = 0
            nGeneration = 0
            isShutdownBackup = False
        End Sub
    End Structure
    ''' <summary>
    ''' Progress callback type for the mailer restore. GoRestore passes Nothing for it, so no
    ''' managed progress is reported for mail kinds.
    ''' </summary>
    Private Delegate Function CALLBACK_STATUS(ByVal TotalFileSize As Int64, ByVal TotalBytesTransferred As Int64, ByVal szSourceFile As IntPtr, ByVal szDestinationFile As IntPtr, ByVal lpData As Integer) As Integer


    'メール以外用
    Private Delegate Function Rx77ProgressRoutine(ByVal totalFileSize As Int64, ByVal totalBytesTransferred As Int64, ByVal streamSize As Int64, ByVal streamBytesTransferred As Int64, ByVal streamNumber As Integer, ByVal callBackReason As Integer, ByVal sourceHandle As IntPtr, ByVal destinationHandle As IntPtr, ByVal lpData As Integer) As Integer

    ''' <summary>
    ''' Native mailer restore. nMailerType is the code from 1 to 7 that GoRestore derives from the
    ''' source kind, and GoRestore treats a return of 0 as success and any other value as failure.
    ''' The last argument names a temp file for the native side to fill, which ConvertFileListToLog
    ''' then reads as tab-separated lines.
    ''' </summary>
    <DllImport("AirBackMailerDll.dll", _
               EntryPoint:="RX77mailerRestore", _
               CharSet:=CharSet.Auto, _
               SetLastError:=True)> _
    Private Shared Function RX77mailerRestore(ByVal nMailerType As Integer, _
                                        <MarshalAs(UnmanagedType.LPTStr)> ByVal lpBackPath As String, _
                                        ByVal dwRX77Flags As Integer, _
                                        ByVal Key As Byte(), _
                                        ByVal lpCA As CALLBACK_STATUS, _
                                        ByVal lpData As Integer, _
                                        ByVal isUpdate As Boolean, _
                                        <MarshalAs(UnmanagedType.Struct)> ByRef tOption As typOption, _
                                        <MarshalAs(UnmanagedType.LPTStr)> ByVal lpLstRestore As String _
                    ) As Integer
    End Function

    ''' <summary>
    ''' Native restore of one item from lpExistingFileName to lpNewFileName, with a progress
    ''' callback. GoRestore passes 0 for lpData, pbCancel and dwCopyFlags, so cancelling can only
    ''' reach the call through the value the callback returns. dwRX77Flags carries the bits that
    ''' GoRestore builds for each entry.
    ''' </summary>
    <DllImport("AirBackCommons.dll", _
             EntryPoint:="RX77Restore", _
             CharSet:=CharSet.Unicode)> _
    Private Shared Function RX77Restore(ByVal lpExistingFileName As String, _
                                              ByVal lpNewFileName As String, _
                                              ByVal LPPROGRESS_ROUTINE As Rx77ProgressRoutine, _
                                              ByVal lpData As Integer, _
                                              ByVal pbCancel As Integer, _
                                              ByVal dwCopyFlags As Integer, _
                                              ByVal dwRX77Flags As Integer, _
                                              ByVal key As Byte()) As Boolean
    End Function

#End Region

    Private _RstReady As Boolean = False
    Public WriteOnly Property SetRstReady() As Boolean
        Set(ByVal Value As Boolean)
            Me._RstReady = Value
        End Set
    End Property
    Private _RstResult As Integer = -1
    Public WriteOnly Property SetRstResult() As Integer
        Set(ByVal Value As Integer)
            Me._RstResult = Value
        End Set
    End Property

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ''' <summary>
    ''' Progress dialog shared by GoRestore, GoDelete, ProgressRoutine and ConfirmOverWrite.
    ''' ConfirmOverWrite receives this field by reference and replaces it with a new instance, so
    ''' code must read Me._pd again after that call and not keep an earlier reference.
    ''' </summary>
    Private _pd As ProgressDialog = Nothing

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose( disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    ''' <summary>
    ''' Runs one restore or delete batch and then reports its outcome. cntF and cntD are totals
    ''' supplied by the caller and shown in the result dialog next to the OK/NG counts gathered
    ''' here. The four counters start at zero on every call, so each dialog reflects only its own
    ''' batch. Any exception is rethrown as an ApplicationException with this method's name added.
    ''' The return value is True whenever no exception escapes.
    ''' </summary>
    Public Function DoAction(ByVal eActMode As enmActModeUI, _
                             ByVal lstActions As List(Of String), _
                             ByVal ParentForm As Form, _
                             ByVal SettingM As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile, _
                             ByVal IsNotFreePath As Boolean, _
                             ByVal isDispEasyResult As Boolean, _
                             ByVal cntF As Int64, _
                             ByVal cntD As Int64, _
                             Optional ByVal isDelReadOnly As Boolean = False, _
                             Optional ByVal isWithChangedSetting As Boolean = False, _
                             Optional ByRef isCanceled As Boolean = False, _
                             Optional ByVal isDelOneFolder As Boolean = False _
                               ) As Boolean
        Try
            Dim cntOkF As Int64 = 0
            Dim cntNgF As Int64 = 0
            Dim cntOkD As Int64 = 0
            Dim cntNgD As Int64 = 0
            ' SettingM supplies the passphrase, the encryption and compression switches, and the
            ' backup folder name that GoRestore uses as the INI section and as a log field.
            Select Case eActMode
                Case enmActModeUI.Restore
                    ' The marker is created before any entry is restored and is removed only after
                    ' GoRestore returns normally. If GoRestore throws, DelRestoreStatusFile is
                    ' skipped and the marker file stays in the STATUS folder.
                    Call Me.MakeRestoreStatusFile()
                    Call Me.GoRestore(lstActions, _
                                      ParentForm, _
                                      SettingM.PassPhrase, _
                                      SettingM.IsEncryption, _
                                      SettingM.IsCompress, _
                                      SettingM.BackupToFolder, _
                                      IsNotFreePath, _
                                      cntOkF, _
                                      cntNgF, _
                                      cntOkD, _
                                      cntNgD)
                Case enmActModeUI.Delete
                    Call Me.GoDelete(lstActions, ParentForm, cntOkF, cntNgF, cntOkD, cntNgD, _
                                      isDelReadOnly, isCanceled, isDelOneFolder)
            End Select

            ' Deletes every file with the restore extension in the STATUS folder, not only the one
            ' MakeRestoreStatusFile created in this call.
            If eActMode = enmActModeUI.Restore Then Call Me.DelRestoreStatusFile()

            ' The short message box appears only for a delete with isDispEasyResult set. A restore
            ' always gets the counts dialog, as does a delete without that flag.
            If eActMode = enmActModeUI.Delete And isDispEasyResult Then
                MessageBox.Show("削除しました。", "AirBack 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The result dialog is shown modally over ParentForm. By this point the Finally
                ' block of GoRestore or GoDelete has already closed the progress dialog.
                Dim dlgResult As New dlgResult(eActMode, cntF, cntOkF, cntNgF, cntD, cntOkD, cntNgD)
                dlgResult.ShowDialog(ParentForm)
            End If

            Return True
        Catch ex As System.Exception
            ' Keeps the caught exception's message and adds the method name on a new line. When a
            ' nested call also wraps, the text becomes a chain of method names ending with the
            ' outermost one, for example the GoRestore name followed by the DoAction name.
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function


    ''' <summary>
    ''' Creates a marker file in ApplicationData\RI\&lt;executable name&gt;\STATUS, named from the
    ''' current time to the second in yyyyMMddHHmmss form plus the restore extension. The STATUS
    ''' folder is not created here, so StreamWriter throws if it does not already exist. Because
    ''' append is False, two restores started in the same second write to the same file name.
    ''' </summary>
    Private Sub MakeRestoreStatusFile()
        Dim fs As IO.StreamWriter
        Try
            Dim dir As String
            dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RI\" + Path.GetFileNameWithoutExtension(Application.ExecutablePath) + "\STATUS")
            Dim FullFilePath As String
            FullFilePath = Path.Combine(dir, Now.ToString("yyyyMMddHHmmss") & AccessLog.AccessLog.EXT_RESTORE)

            fs = New StreamWriter(FullFilePath, False, System.Text.Encoding.UTF8)
            ' A single space is written so the file is not empty. No code in this class reads the
            ' content back.
            fs.Write(" ")
            fs.Close()
            fs.Dispose()

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the restore markers again. The file name is lower-cased before its extension is
    ''' compared, so a name in mixed case still matches as long as EXT_RESTORE is written in lower
    ''' case.
    ''' </summary>
    Private Sub DelRestoreStatusFile()
        Try
            Dim dir As String
            dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RI\" + Path.GetFileNameWithoutExtension(Application.ExecutablePath) + "\STATUS")
            Dim di As New IO.DirectoryInfo(AddFolderSlash(dir))
            Dim fInfo As IO.FileInfo
            For Each fInfo In di.GetFiles
                If Path.GetExtension(fInfo.Name.ToLower) = AccessLog.AccessLog.EXT_RESTORE Then
                    File.Delete(fInfo.FullName)
                End If
            Next

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Progress callback passed to RX77Restore for each item. It ignores all the byte counts and
    ''' returns 1 to stop or 0 to continue, depending only on the dialog's Canceled flag. It reads
    ''' Me._pd when it is called, so it follows the new dialog that ConfirmOverWrite creates.
    ''' </summary>
    Private Function ProgressRoutine(ByVal totalFileSize As Int64, _
                                     ByVal totalBytesTransferred As Int64, _
                                     ByVal streamSize As Int64, _
                                     ByVal streamBytesTransferred As Int64, _
                                     ByVal streamNumber As Int32, _
                                     ByVal callBackReason As Int32, _
                                     ByVal sourceHandle As IntPtr, _
                                     ByVal destinationHandle As IntPtr, _
                                     ByVal lpData As Integer) As Integer
        If Me._pd.Canceled Then
            Return (&H1)  'cancel
        Else
            Return (&H0)  ' continue.
        End If
    End Function

    ''' <summary>
    ''' Restores each entry of lstRestore in list order and adds to the ByRef counters that DoAction
    ''' passes to the result dialog. Each entry is split on '|': field 0 is the source kind, field 1
    ''' the type code that CheckFolderOrFile reads, field 2 the backup-side path, field 3 the
    ''' restore target, and field 4 a flag that adds bit &amp;H4. An entry with fewer than five
    ''' fields makes the split(4) access throw, which ends the whole run. Stopping through the
    ''' progress dialog leaves the loop but still writes the final summary log and the status file.
    ''' </summary>
    Private Function GoRestore(ByVal lstRestore As List(Of String), _
                               ByVal ParentForm As Form, _
                               ByVal PassPhrase As String, _
                               ByVal IsEncryption As Boolean, _
                               ByVal IsCompress As Boolean, _
                               ByVal FolderBackupTo As String, _
                               ByVal IsNotFreePath As Boolean, _
                               ByRef cntOkF As Int64, _
                               ByRef cntNgF As Int64, _
                               ByRef cntOkD As Int64, _
                               ByRef cntNgD As Int64 _
                               ) As Boolean
        ' A single delegate instance is created and reused for every RX77Restore call in the loop.
        Dim callback As New Rx77ProgressRoutine(AddressOf ProgressRoutine)
        Try
            Dim IsReadonly As Boolean = False
            Dim IsAll As Boolean = False
            ' The key is derived once from the passphrase and passed to every native call in the
            ' loop, whether file or mail.
            Dim key() As Byte = DoDecryptPassphrase2(PassPhrase)
            Dim prevKind As String = ""
            Dim eDlgRet As enmDlgRet
            Me._pd = New ProgressDialog
            Me._pd.Title = "リストア進捗状況"
            Me._pd.Minimum = 0
            ' Maximum equals the number of entries, so one CountUp for each completed entry fills
            ' the bar. An entry that ends the loop early does not advance it.
            Me._pd.Maximum = lstRestore.Count
            Me._pd.Value = 0
            Me._pd.Show(ParentForm)
            Me._pd.TopMost = True
            Me._pd.Message = "リストア中です"
            Dim tRestoreCount As typRestoreCount

            Dim i As Integer
            For i = 0 To lstRestore.Count - 1 Step 1
                ' Stays -1 for any kind other than the seven mapped below, which get the codes 1
                ' to 7 that the mailer call expects.
                Dim mode_mailer As Integer = -1

                ' For example, an entry of the form DT|<type code>|<backup path>|<restore path>|1
                ' gives kind DT and sets bit &H4 in the flags.
                Dim split() As String = lstRestore.Item(i).Split("|".ToCharArray)

                Select Case split(0)
                    Case enmRX77SourceType.OE.ToString
                        mode_mailer = 1
                    Case enmRX77SourceType.BK.ToString
                        mode_mailer = 2
                    Case enmRX77SourceType.OL.ToString
                        mode_mailer = 3
                    Case enmRX77SourceType.WM.ToString
                        mode_mailer = 4
                    Case enmRX77SourceType.FF.ToString
                        mode_mailer = 5
                    Case enmRX77SourceType.TB.ToString
                        mode_mailer = 6
                    Case enmRX77SourceType.WL.ToString
                        mode_mailer = 7
                End Select
                ' With IsNotFreePath, a mail-kind entry disables the cancel button. Nothing in
                ' this method enables it again for later entries.
                If mode_mailer > 0 Then
                    If IsNotFreePath Then Me._pd.DisablCancel = True
                End If

                ' When the kind changes, one summary line with the running totals is logged under
                ' the previous kind. The counters are not reset for each kind. For entries DT, DT,
                ' DT, IE, IE, the line logged when the first IE entry starts shows 3 file
                ' successes, and the final summary shows 5.
                If prevKind <> "" AndAlso prevKind <> split(0) Then
                    Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                             DateAndTime.Now, _
                                             AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                             "RestoreOrDelete", _
                                             System.Reflection.MethodBase.GetCurrentMethod.Name, , , , _
                                             FolderBackupTo, _
                                             EditSuccessString(cntOkF, cntNgF, cntOkD, cntNgD), _
                                             "", prevKind)
                End If

                ' This check comes after the kind summary, so a cancel still logs the closing line
                ' for the kind that just finished.
                If Me._pd.Canceled Then Exit For

                '圧縮暗号化フラグのセット
                Dim dwRX77Flags As Integer = 0
                ' The flags are combined as bits: encryption alone gives 1, compression alone 2,
                ' both give 3, and with field 4 equal to "1" all three give 7. Only the exact
                ' string "1" sets the third bit.
                If IsEncryption Then dwRX77Flags = dwRX77Flags Or &H1
                If IsCompress Then dwRX77Flags = dwRX77Flags Or &H2
                If split(4) = "1" Then dwRX77Flags = dwRX77Flags Or &H4

                ' The type code picks the branch. Folder creates the target directory, File
                ' restores one item with a length check and an overwrite check, and anything else
                ' goes to Case Else.
                Dim _RestoreType As enmRestoreType = CheckFolderOrFile(split(1))
                Dim IsSuccess As Boolean = True
                Dim nRet As Integer = 0
                ' These defaults are reset for each entry. When no target exists no prompt is
                ' shown, and YES lets the restore go ahead.
                eDlgRet = enmDlgRet.YES
                IsReadonly = False

                Select Case _RestoreType
                    Case enmRestoreType.Folder
                        ' A folder that already exists is logged and counted as a success, the
                        ' same as a newly created one.
                        If Directory.Exists(AddFolderSlash(split(3))) Then
                            Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                     DateAndTime.Now, _
                                                     AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                                     "RestoreOrDelete", _
                                                     System.Reflection.MethodBase.GetCurrentMethod.Name, 1, , , _
                                                     FolderBackupTo, split(2), split(3), split(0))
                            cntOkD += 1
                        Else
                            Try
                                Directory.CreateDirectory(AddFolderSlash(split(3)))
                                Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                         DateAndTime.Now, _
                                                         AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                                         "RestoreOrDelete", _
                                                         System.Reflection.MethodBase.GetCurrentMethod.Name, 1, , , _
                                                         FolderBackupTo, split(2), split(3), split(0))
                                cntOkD += 1
                            Catch ex As Exception
                                ' A failure to create the folder is logged at error level and
                                ' counted in cntNgD, and the loop goes on to the next entry.
                                Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                         DateAndTime.Now, _
                                                         AccessLog.AccessLog.enmMessageLevel.Err, _
                                                         "RestoreOrDelete", _
                                                         System.Reflection.MethodBase.GetCurrentMethod.Name, 2, , , _
                                                         FolderBackupTo, split(2), split(3), split(0))
                                cntNgD += 1
                            End Try
                        End If
                    Case enmRestoreType.File
                        ' A target longer than 260 characters is refused before any disk access.
                        ' It is logged with an explanatory message in place of the source path and
                        ' counted as a failed file.
                        If split(3).Length > 260 Then
                            IsSuccess = False
                            Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                     DateAndTime.Now, _
                                                     AccessLog.AccessLog.enmMessageLevel.Err, _
                                                     "RestoreOrDelete", _
                                                     System.Reflection.MethodBase.GetCurrentMethod.Name, 2, , , _
                                                     FolderBackupTo, _
                                                     "リストア先パス名の長さが長すぎるためにリストアできません。", _
                                                     split(3), split(0))
                            cntNgF += 1
                        Else
                            ' The parent directory is created first so the native call can write
                            ' the target. CreateDirectory also creates any missing folders above
                            ' it.
                            If Not Directory.Exists(AddFolderSlash(Path.GetDirectoryName(split(3)))) Then Directory.CreateDirectory(AddFolderSlash(Path.GetDirectoryName(split(3))))
                            ' Read-only is taken from the existing target. If there is no target
                            ' it stays False.
                            IsReadonly = File.Exists(split(3)) AndAlso (File.GetAttributes(split(3)) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly
                            ' Once an ALL answer has set IsAll, no more overwrite prompts appear
                            ' for the rest of the run, in this branch or in Case Else. A YES
                            ' answer leaves IsAll False.
                            If Not IsAll AndAlso File.Exists(split(3)) Then
                                ' Me._pd is passed by reference, so after this call the field
                                ' holds the new dialog that ConfirmOverWrite created.
                                eDlgRet = Me.ConfirmOverWrite(IsAll, IsReadonly, split(3), ParentForm, Me._pd)
                            End If
                            Select Case eDlgRet
                                Case enmDlgRet.YES, enmDlgRet.ALL
                                    ' A cancel seen here ends the loop before the target's
                                    ' attributes are changed.
                                    If Me._pd.Canceled Then Exit For
                                    ' Read-only is removed so the native call can overwrite the
                                    ' target. The attribute is not restored afterwards.
                                    If IsReadonly AndAlso File.Exists(split(3)) Then File.SetAttributes(split(3), FileAttributes.Normal)
                                    ' A False return is logged at error level and counted in
                                    ' cntNgF. A stop requested through ProgressRoutine during the
                                    ' call is checked on the next line, before any logging or
                                    ' counting.
                                    IsSuccess = RX77Restore(split(2), split(3), callback, 0, 0, 0, dwRX77Flags, key)
                                    If Me._pd.Canceled Then Exit For
                                    If IsSuccess Then
                                        Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                                 DateAndTime.Now, _
                                                                 AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                                                 "RestoreOrDelete", _
                                                                 System.Reflection.MethodBase.GetCurrentMethod.Name, 1, , , _
                                                                 FolderBackupTo, split(2), split(3), split(0))
                                        cntOkF += 1
                                    Else
                                        Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                                 DateAndTime.Now, _
                                                                 AccessLog.AccessLog.enmMessageLevel.Err, _
                                                                 "RestoreOrDelete", _
                                                                 System.Reflection.MethodBase.GetCurrentMethod.Name, 2, , , _
                                                                 FolderBackupTo, split(2), split(3), split(0))
                                        cntNgF += 1
                                    End If
                                ' NO skips the item with no log line and no change to cntOkF or
                                ' cntNgF. CountUpRestore below still records a failure for its
                                ' kind, because IsSuccess is now False.
                                Case enmDlgRet.NO
                                    IsSuccess = False
                                ' CANCEL returns at once, skipping the remaining entries, the
                                ' final summary log and WriteStatusFile. The Finally block still
                                ' closes the dialog.
                                Case enmDlgRet.CANCEL
                                    Return True
                            End Select
                        End If
                    Case Else
                        ' Without IsNotFreePath, items of other types go through the same
                        ' overwrite prompt and RX77Restore call as files. There is no path length
                        ' check and no parent-directory creation here.
                        If Not IsNotFreePath Then
                            If Not IsAll AndAlso File.Exists(split(3)) Then
                                eDlgRet = Me.ConfirmOverWrite(IsAll, IsReadonly, split(3), ParentForm, Me._pd)
                            End If
                            Select Case eDlgRet
                                Case enmDlgRet.YES, enmDlgRet.ALL
                                    If Me._pd.Canceled Then Exit For
                                    If IsReadonly AndAlso File.Exists(split(3)) Then File.SetAttributes(split(3), FileAttributes.Normal)
                                    IsSuccess = RX77Restore(split(2), split(3), callback, 0, 0, 0, dwRX77Flags, key)
                                    If Me._pd.Canceled Then Exit For
                                    If IsSuccess Then
                                        Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                                 DateAndTime.Now, _
                                                                 AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                                                 "RestoreOrDelete", _
                                                                 System.Reflection.MethodBase.GetCurrentMethod.Name, 1, , , _
                                                                 FolderBackupTo, split(2), split(3), split(0))
                                        cntOkF += 1
                                    Else
                                        Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                                 DateAndTime.Now, _
                                                                 AccessLog.AccessLog.enmMessageLevel.Err, _
                                                                 "RestoreOrDelete", _
                                                                 System.Reflection.MethodBase.GetCurrentMethod.Name, 2, , , _
                                                                 FolderBackupTo, split(2), split(3), split(0))
                                        cntNgF += 1
                                    End If
                                Case enmDlgRet.NO
                                    IsSuccess = False
                                Case enmDlgRet.CANCEL
                                    Return True
                                Case Else

                            End Select
                        Else
                            ' TopMost is turned off for the mailer call and turned back on
                            ' afterwards, so any window the native call shows is not covered by
                            ' the progress dialog.
                            Me._pd.TopMost = False

                            Dim op As New typOption
                            op.initialize()
                            ' _TmpPath is set to the system temp folder on first use and kept for
                            ' later entries.
                            If _TmpPath = "" Then _TmpPath = Path.GetTempPath()
                            op.szTemporaryFolder = _TmpPath
                            op.szLogFolder = _LogPath
                            op.szMessageCaption = "メールリストア"

                            ' No managed callback is given for mail restores. ProgressRoutine is
                            ' not used here, and the cancel flag is checked only after the call
                            ' returns.
                            Dim mailCallBack As CALLBACK_STATUS = Nothing
                            ' GetTempFileName creates an empty file and returns its path. The
                            ' native call may write its item list there, and the file is deleted
                            ' after the list has been converted to log lines.
                            Dim lpLstRestore As String = System.IO.Path.GetTempFileName()
                            ' The restore target in split(3) is not passed to this call. It
                            ' appears only in the log lines below.
                            nRet = RX77mailerRestore(mode_mailer, split(2), dwRX77Flags, key, mailCallBack, 0, True, op, lpLstRestore)
                            ' Mail results are counted in the folder counters cntOkD and cntNgD,
                            ' not the file counters. nRet also decides the per-kind result in
                            ' CountUpMail.
                            If nRet = 0 Then
                                Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                             DateAndTime.Now, _
                                                             AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                                             "RestoreOrDelete", _
                                                             System.Reflection.MethodBase.GetCurrentMethod.Name, 1, , , _
                                                             FolderBackupTo, split(2), split(3), split(0))
                                cntOkD += 1
                            Else
                                Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                                         DateAndTime.Now, _
                                                         AccessLog.AccessLog.enmMessageLevel.Err, _
                                                         "RestoreOrDelete", _
                                                         System.Reflection.MethodBase.GetCurrentMethod.Name, 2, , , _
                                                         FolderBackupTo, split(2), split(3), split(0))
                                cntNgD += 1
                            End If

                            'tmpファイルをログに変換
                            Call ConvertFileListToLog(lpLstRestore, _AccessLog, FolderBackupTo, split(0))

                            ' Deleted only after ConvertFileListToLog has closed its stream on the
                            ' file.
                            File.Delete(lpLstRestore)
                            Me._pd.TopMost = True
                        End If
                End Select
                ' Runs for every entry that reaches this point, including NO answers, folders and
                ' mail items. Entries left through a cancel Exit For are not counted.
                Call CountUpRestore(split(0), _RestoreType, IsNotFreePath, IsSuccess, nRet, tRestoreCount)

                ' A cancel raised during this entry stops the loop before the bar and message
                ' advance, so Value stays one below the number of entries handled.
                If Me._pd.Canceled Then Exit For
                Me._pd.TopMost = True
                Me._pd.CountUp()
                ' The message uses the dialog's own Value. After the 4th of 10 entries it reads
                ' 4/10 followed by the completion text. ConfirmOverWrite copies Value into its new
                ' dialog, so the count carries over.
                Me._pd.Message = Me._pd.Value.ToString & "/" & lstRestore.Count.ToString & "件 リストア完了..."
                ' prevKind is updated last, so the next entry compares its kind against this one.
                prevKind = split(0)
            Next

            ' A final summary with the run totals, logged under the last kind seen. For an empty
            ' list, prevKind is "" and every count is 0.
            Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Restore, _
                                     DateAndTime.Now, _
                                     AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                     "RestoreOrDelete", _
                                     System.Reflection.MethodBase.GetCurrentMethod.Name, , , , _
                                     FolderBackupTo, _
                                     EditSuccessString(cntOkF, cntNgF, cntOkD, cntNgD), _
                                     " ", prevKind)

            ' The daily status counts are merged when the loop ends normally or through a cancel
            ' check. A CANCEL answer returns before this line.
            Call WriteStatusFile(tRestoreCount, FolderBackupTo)

            Return True
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Closes whichever dialog Me._pd holds at this point, which may be the one
            ' ConfirmOverWrite created.
            If Not Me._pd Is Nothing Then Me._pd.Close()
        End Try

    End Function


    ''' <summary>
    ''' Turns the mailer's item list into one access-log line per non-empty line. Each line is split
    ''' on tabs: fields 1 and 2 go into the same log positions that GoRestore uses for its two
    ''' paths, and field 4 is converted with CInt into the numeric log argument. A line with fewer
    ''' than five fields, or a fifth field that is not numeric, throws and so ends GoRestore. A
    ''' missing file counts as nothing to log, and the method returns True whenever no exception
    ''' occurs.
    ''' </summary>
    Private Function ConvertFileListToLog(ByVal tmpFileMailer As String, _
                                       ByVal AccessLog As AccessLog.AccessLog, _
                                       ByVal FolderBackupTo As String, _
                                       ByVal kindMailer As String _
                                       ) As Boolean
        Dim sr As StreamReader
        Dim Encoding As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim fs As FileStream = Nothing      '入力ファイルストリーム
        Try
            If Not File.Exists(tmpFileMailer) Then Return True

            ' Opened with FileShare.ReadWrite so the read still works if another handle to the
            ' file is open for writing.
            fs = New FileStream(tmpFileMailer, _
                               FileMode.Open, _
                               FileAccess.Read, _
                               FileShare.ReadWrite)

            Dim strIn As String
            sr = New StreamReader(fs, Encoding)
            strIn = ""
            ' The StreamReader is not disposed on its own. Closing fs in the Finally block
            ' releases the file handle.
            Do While sr.EndOfStream = False
                strIn = sr.ReadLine()
                If strIn = "" Then Continue Do
                Dim spByTab() As String = strIn.Split(vbTab.ToCharArray)
                Call AccessLog.WriteLog(Global.AccessLog.AccessLog.enmLogKind.Restore, _
                                           DateAndTime.Now, _
                                           Global.AccessLog.AccessLog.enmMessageLevel.INFORMATION, _
                                           "RestoreOrDelete", _
                                           System.Reflection.MethodBase.GetCurrentMethod.Name, , , CInt(spByTab(4)), _
                                           FolderBackupTo, spByTab(1), _
                                           spByTab(2), kindMailer)
            Loop

            Return True

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If Not fs Is Nothing Then
                fs.Close()
                fs.Dispose()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Builds the summary text from four labelled counts, for example 5 files succeeded, 1 file
    ''' failed, 2 folders succeeded, 0 folders failed. It is used for both the per-kind lines and
    ''' the final log line.
    ''' </summary>
    Private Function EditSuccessString(ByVal cntOkF As Int64, _
                                       ByVal cntNgF As Int64, _
                                       ByVal cntOkD As Int64, _
                                       ByVal cntNgD As Int64 _
                                       ) As String

        Return "ファイル成功数:" & cntOkF.ToString & " ファイル失敗数:" & cntNgF.ToString & " フォルダ成功数:" & cntOkD.ToString & " フォルダ失敗数:" & cntNgD.ToString

    End Function

    ''' <summary>
    ''' Reads the stored "OK,NG" pair for one key and adds it into tCount, so the values written
    ''' next are the day's running totals. IsExists reports whether the key had any value. A value
    ''' with fewer than two comma parts counts as existing but adds nothing, and a part that is not
    ''' numeric makes CInt throw. Example: a stored "3,1" plus this run's 2 OK and 0 NG gives 5 OK
    ''' and 1 NG.
    ''' </summary>
    Private Sub AddIniFileValue(ByVal FileName As String, ByVal SectionName As String, ByVal KeyName As String, _
                                ByRef IsExists As Boolean, ByRef tCount As typCount)
        Dim str As String = ReadStringFromIni(FileName, SectionName, KeyName, "")
        If str = "" Then
            IsExists = False
            Exit Sub
        End If
        IsExists = True

        Dim split() As String = str.Split(","c)
        If split Is Nothing Then Exit Sub
        If split.Length < 2 Then Exit Sub

        tCount.OK += CInt(split(0))
        tCount.NG += CInt(split(1))

    End Sub
    ''' <summary>
    ''' Writes the pair as "OK,NG" under the backup folder's section. A key that already existed is
    ''' always rewritten with its merged value. A key seen for the first time is written only if at
    ''' least one of its counts is non-zero.
    ''' </summary>
    Private Sub WriteIniFileValue(ByVal FileName As String, ByVal SectionName As String, ByVal KeyName As String, _
                                ByVal IsExists As Boolean, ByVal tCount As typCount)
        '中身が0でその上 iniにもキーが存在しないならスキップ
        If Not IsExists And tCount.OK = 0 And tCount.NG = 0 Then Exit Sub

        Dim value As String = tCount.OK.ToString & "," & tCount.NG.ToString
        WriteToIni(FileName, SectionName, KeyName, value)
    End Sub

    ''' <summary>
    ''' Merges this run's per-kind counts into a status INI in the log folder. The file name is
    ''' LOG_RT, today's date as yyyyMMdd, then EXT_STATUS, and FolderBackupTo is the section. The
    ''' existing values are read only if the file exists; otherwise every blnExists entry stays
    ''' False and only kinds with non-zero counts are written. The thirteen keys are handled in the
    ''' same order in both passes, so each blnExists index matches the same key in each pass.
    ''' </summary>
    Private Sub WriteStatusFile(ByVal tRestoreCount As typRestoreCount, ByVal FolderBackupTo As String)
        Try
            Dim FilePath As String = Path.Combine(_LogPath, AccessLog.AccessLog.LOG_RT & Now.ToString("yyyyMMdd") & AccessLog.AccessLog.EXT_STATUS)
            ' Dim blnExists(12) gives indexes 0 to 12, one for each of the thirteen keys below.
            Dim blnExists(12) As Boolean

            If File.Exists(FilePath) Then
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "DT", blnExists(0), tRestoreCount.DT)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "MD", blnExists(1), tRestoreCount.MD)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "MM", blnExists(2), tRestoreCount.MM)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "MP", blnExists(3), tRestoreCount.MP)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "LN", blnExists(4), tRestoreCount.LN)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "IE", blnExists(5), tRestoreCount.IE)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "OE", blnExists(6), tRestoreCount.OE)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "BK", blnExists(7), tRestoreCount.BK)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "OL", blnExists(8), tRestoreCount.OL)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "WM", blnExists(9), tRestoreCount.WM)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "FF", blnExists(10), tRestoreCount.FF)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "TB", blnExists(11), tRestoreCount.TB)
                Call Me.AddIniFileValue(FilePath, FolderBackupTo, "WL", blnExists(12), tRestoreCount.WL)
            End If

            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "DT", blnExists(0), tRestoreCount.DT)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "MD", blnExists(1), tRestoreCount.MD)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "MM", blnExists(2), tRestoreCount.MM)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "MP", blnExists(3), tRestoreCount.MP)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "LN", blnExists(4), tRestoreCount.LN)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "IE", blnExists(5), tRestoreCount.IE)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "OE", blnExists(6), tRestoreCount.OE)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "BK", blnExists(7), tRestoreCount.BK)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "OL", blnExists(8), tRestoreCount.OL)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "WM", blnExists(9), tRestoreCount.WM)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "FF", blnExists(10), tRestoreCount.FF)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "TB", blnExists(11), tRestoreCount.TB)
            Call Me.WriteIniFileValue(FilePath, FolderBackupTo, "WL", blnExists(12), tRestoreCount.WL)

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbNewLine & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Adds one to OK or NG for a plain-file kind, based only on IsSuccess.
    ''' </summary>
    Private Sub CountUpFile(ByVal IsSuccess As Boolean, ByRef tCount As typCount)
        If IsSuccess Then
            tCount.OK += 1
        Else
            tCount.NG += 1
        End If
    End Sub
    ''' <summary>
    ''' Counts one mail-kind entry. With IsNotFreePath the native return value decides, and 0 means
    ''' success; otherwise IsSuccess from the RX77Restore path decides. Example: with IsNotFreePath
    ''' and nRet equal to 5, NG goes up even though IsSuccess was left True.
    ''' </summary>
    Private Sub CountUpMail(ByVal IsSuccess As Boolean, ByVal lnSuccess As Long, ByVal IsNotFreePath As Boolean, ByRef tCount As typCount)
        Dim b As Boolean
        If IsNotFreePath Then
            If lnSuccess = 0 Then b = True Else b = False
        Else
            b = IsSuccess
        End If

        If b Then
            tCount.OK += 1
        Else
            tCount.NG += 1
        End If
    End Sub

    ''' <summary>
    ''' The folder sources (LD, NP) are counted under LN. A kind not listed here is not counted.
    ''' </summary>
    Private Sub CountUpRestore(ByVal BackupKind As String, ByVal eRestoreType As enmRestoreType, ByVal IsNotFreePath As Boolean, _
                               ByVal IsSuccess As Boolean, ByVal lnSuccess As Long, ByRef tRestoreCount As typRestoreCount)
        Try
            ' eRestoreType is not consulted here. Only the kind string chooses both the counter
            ' and the counting rule.
            Select Case BackupKind
                Case enmRX77SourceType.DT.ToString
                    Call Me.CountUpFile(IsSuccess, tRestoreCount.DT)
                Case enmRX77SourceType.MD.ToString
                    Call Me.CountUpFile(IsSuccess, tRestoreCount.MD)
                Case enmRX77SourceType.MM.ToString
                    Call Me.CountUpFile(IsSuccess, tRestoreCount.MM)
                Case enmRX77SourceType.MP.ToString
                    Call Me.CountUpFile(IsSuccess, tRestoreCount.MP)
                Case enmRX77SourceType.LD.ToString, enmRX77SourceType.NP.ToString
                    Call Me.CountUpFile(IsSuccess, tRestoreCount.LN)
                Case enmRX77SourceType.IE.ToString
                    Call Me.CountUpFile(IsSuccess, tRestoreCount.IE)
                Case enmRX77SourceType.OE.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.OE)
                Case enmRX77SourceType.BK.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.BK)
                Case enmRX77SourceType.OL.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.OL)
                Case enmRX77SourceType.WM.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.WM)
                Case enmRX77SourceType.FF.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.FF)
                Case enmRX77SourceType.TB.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.TB)
                Case enmRX77SourceType.WL.ToString
                    Call Me.CountUpMail(IsSuccess, lnSuccess, IsNotFreePath, tRestoreCount.WL)

            End Select
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the overwrite prompt for one existing target. The current progress dialog is closed
    ''' first, with its Minimum, Maximum and Value saved, and a new dialog with those values is
    ''' shown afterwards. Because pd is ByRef, the caller's field receives the new dialog.
    ''' isOverWrite is cleared on every call and set True only for the OK result, which maps to ALL.
    ''' </summary>
    Private Function ConfirmOverWrite(ByRef isOverWrite As Boolean, _
                                      ByVal isReadonly As Boolean, _
                                      ByVal FileName As String, _
                                      ByVal ParentForm As Form, _
                                      ByRef pd As ProgressDialog) As enmDlgRet
        Try
            Dim dMin, dMax, dVal As Integer
            If Not pd Is Nothing Then
                dMin = pd.Minimum
                dMax = pd.Maximum
                dVal = pd.Value
                pd.Close()
            End If

            Dim rslt As enmDlgRet = enmDlgRet.YES
            ' The prompt is placed at the closed progress dialog's location, so it appears where
            ' that dialog was.
            Dim dlgOverWrite As New dlgOverWrite(isReadonly, IO.Path.GetFileName(FileName), pd.Location)
            dlgOverWrite.Location = pd.Location

            isReadonly = False
            isOverWrite = False
            ' Any result other than the four mapped here leaves rslt at YES.
            Select Case dlgOverWrite.ShowDialog()
                Case DialogResult.Yes
                    rslt = enmDlgRet.YES
                Case DialogResult.OK
                    isOverWrite = True
                    rslt = enmDlgRet.ALL
                Case DialogResult.No
                    rslt = enmDlgRet.NO
                Case DialogResult.Cancel
                    rslt = enmDlgRet.CANCEL
            End Select
            dlgOverWrite.Dispose()

            pd = New ProgressDialog
            pd.Title = "リストア進捗状況"
            pd.Minimum = dMin
            pd.Maximum = dMax
            pd.Value = dVal
            pd.Show(ParentForm)
            pd.TopMost = True
            pd.Message = "リストア中です"

            ConfirmOverWrite = rslt

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

    ''' <summary>
    ''' Deletes each entry of lstDelete, where field 1 is the numeric type code and field 2 the
    ''' path. A missing target counts as a failure. A read-only target is skipped without being
    ''' counted unless isDelReadOnly is set; in that case the attribute is cleared first, with up to
    ''' 10 tries. The delete itself is also tried up to 10 times, and success means the target no
    ''' longer exists. A type code that is neither File nor Folder is passed over without counting.
    ''' </summary>
    Private Function GoDelete(ByVal lstDelete As List(Of String), ByVal ParentForm As Form, _
                              ByRef cntOkF As Int64, ByRef cntNgF As Int64, ByRef cntOkD As Int64, ByRef cntNgD As Int64, _
                              Optional ByVal isDelReadOnly As Boolean = False, _
                              Optional ByRef isCanceled As Boolean = False, _
                              Optional ByVal isDelOneFolder As Boolean = False) As Boolean
        Dim fAttr As FileAttributes
        Dim split() As String
        Dim i As Integer
        Dim blnSuccessAttr As Boolean
        Try
            Me._pd = New ProgressDialog
            Me._pd.Title = "削除進捗状況"
            Me._pd.Minimum = 0
            Me._pd.Maximum = lstDelete.Count
            Me._pd.Value = 0
            Me._pd.Show(ParentForm)
            Me._pd.TopMost = True
            Me._pd.Message = "削除中です"

            For i = 0 To lstDelete.Count - 1 Step 1
                ' Checked at the start of each entry, so the entry in progress when cancel is
                ' pressed still finishes. Exit Function still runs the Finally block that closes
                ' the dialog.
                If Me._pd.Canceled Then
                    GoDelete = True
                    Exit Function
                End If
                ' An entry with fewer than three fields makes the split(1) or split(2) access
                ' throw. That exception reaches the outer Catch and ends the whole run.
                split = Strings.Split(lstDelete.Item(i), "|")
                blnSuccessAttr = False

                ' CInt throws if the type field is not numeric, which also ends the run.
                Select Case CInt(split(1))
                    Case enmRestoreType.File
                        Try
                            If Not File.Exists(split(2)) Then
                                cntNgF += 1
                                Continue For
                            End If
                            'すでに削除されているものはここではじく
                            fAttr = File.GetAttributes(split(2))
                            ' A read-only file that is left alone because isDelReadOnly is False
                            ' is counted in neither cntOkF nor cntNgF.
                            If (fAttr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                                'リードオンリーの場合
                                If isDelReadOnly = False Then
                                    'ユーザ設定でリードオンリーを削除しない場合は削除しない
                                    Continue For
                                Else
                                    'ユーザ設定でリードオンリーを削除する場合
                                    'ファイル属性変更を試みる
                                    blnSuccessAttr = False      'リードオンリーの解除に失敗する場合
                                    ' Up to 10 attempts. If no exception occurs but the attribute
                                    ' is still set, the next try runs at once without a pause.
                                    ' After an exception the loop sleeps 100 ms, and the 10th
                                    ' exception is logged as a warning with the last Win32 error.
                                    For ii As Integer = 1 To 10 Step 1
                                        Try
                                            File.SetAttributes(split(2), FileAttributes.Normal)
                                            'リードオンリーが解除されたことを確認
                                            fAttr = File.GetAttributes(split(2))
                                            If (fAttr And FileAttributes.ReadOnly) <> FileAttributes.ReadOnly Then
                                                blnSuccessAttr = True
                                                Exit For
                                            End If
                                        Catch ex As Exception
                                            If ii >= 10 Then
                                                Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                                                         DateAndTime.Now, _
                                                                         AccessLog.AccessLog.enmMessageLevel.WARNNING, _
                                                                         "RestoreOrDelete", _
                                                                         System.Reflection.MethodBase.GetCurrentMethod.Name & "(file)", _
                                                                         , , _
                                                                         Marshal.GetLastWin32Error(), _
                                                                         split(2), "", " ", "")
                                            Else
                                                Threading.Thread.Sleep(100)
                                            End If
                                        End Try
                                    Next
                                    If Not blnSuccessAttr Then
                                        cntNgF += 1
                                        Continue For
                                    End If
                                End If
                            End If
                            ' Each File.Delete is followed by an existence check. If the file is
                            ' still there and no exception occurred, the next try runs at once.
                            ' After 10 exceptions only a warning is logged, and the existence
                            ' check after the loop decides the result.
                            For ii As Integer = 1 To 10 Step 1
                                Try
                                    File.Delete(split(2))
                                    If Not File.Exists(split(2)) Then
                                        cntOkF += 1
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    If ii >= 10 Then
                                        Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                                                 DateAndTime.Now, _
                                                                 AccessLog.AccessLog.enmMessageLevel.WARNNING, _
                                                                 "RestoreOrDelete", _
                                                                 System.Reflection.MethodBase.GetCurrentMethod.Name & "(file)", _
                                                                 , , _
                                                                 Marshal.GetLastWin32Error(), _
                                                                 split(2), "", " ", "")
                                    Else
                                        Threading.Thread.Sleep(100)
                                    End If
                                End Try
                            Next
                            ' A file still present after all tries is counted once in cntNgF. The
                            ' success path has already added to cntOkF and left the loop, so each
                            ' entry lands in exactly one counter.
                            If File.Exists(split(2)) Then
                                cntNgF += 1
                                Continue For
                            End If
                        Catch ex As Exception
                            ' Any other exception for this entry, for example from GetAttributes,
                            ' is logged and counted as a failed file, and the loop moves on to the
                            ' next entry.
                            Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                                     DateAndTime.Now, _
                                                     AccessLog.AccessLog.enmMessageLevel.WARNNING, _
                                                     "RestoreOrDelete", _
                                                     System.Reflection.MethodBase.GetCurrentMethod.Name & "(File)", _
                                                     , , _
                                                     Marshal.GetLastWin32Error(), _
                                                     split(2), "", " ", "")
                            cntNgF += 1
                        End Try
                    Case enmRestoreType.Folder
                        Try
                            ' The folder branch mirrors the file branch but adds AddFolderSlash to
                            ' each path. File.GetAttributes and File.SetAttributes also accept a
                            ' directory path.
                            If Not Directory.Exists(AddFolderSlash(split(2))) Then
                                cntNgD += 1
                                Continue For
                            End If
                            'すでに削除されているものはここではじく
                            fAttr = File.GetAttributes(AddFolderSlash(split(2)))
                            If (fAttr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                                'リードオンリーの場合
                                If isDelReadOnly = False Then
                                    'ユーザー設定でリードオンリーを削除しない場合は削除しない
                                    Continue For
                                Else
                                    'ユーザー設定でリードオンリーを削除する場合
                                    blnSuccessAttr = False      'リードオンリーの解除に失敗する場合
                                    For ii As Integer = 1 To 10 Step 1
                                        Try
                                            File.SetAttributes(AddFolderSlash(split(2)), FileAttributes.Normal)
                                            'リードオンリーが解除されたことを確認
                                            fAttr = File.GetAttributes(AddFolderSlash(split(2)))
                                            If (fAttr And FileAttributes.ReadOnly) <> FileAttributes.ReadOnly Then
                                                blnSuccessAttr = True
                                                Exit For
                                            End If
                                        Catch ex As Exception
                                            If ii >= 10 Then
                                                Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                                                         DateAndTime.Now, _
                                                                         AccessLog.AccessLog.enmMessageLevel.WARNNING, _
                                                                         "RestoreOrDelete", _
                                                                         System.Reflection.MethodBase.GetCurrentMethod.Name & "(folder)", _
                                                                         , , _
                                                                         Marshal.GetLastWin32Error(), _
                                                                         split(2), "", " ", "")
                                            Else
                                                Threading.Thread.Sleep(100)
                                            End If
                                        End Try
                                    Next
                                    If Not blnSuccessAttr Then
                                        cntNgD += 1
                                        Continue For
                                    End If
                                End If
                            End If
                            ' With isDelOneFolder, DeleteDirectory removes the folder and
                            ' everything in it. Otherwise Directory.Delete is not recursive and
                            ' throws on a folder that is not empty, so such a folder ends up
                            ' counted as failed after 10 tries.
                            For ii As Integer = 1 To 10 Step 1
                                Try
                                    If isDelOneFolder Then
                                        Call Me.DeleteDirectory(split(2))
                                    Else
                                        Directory.Delete(AddFolderSlash(split(2)))
                                    End If
                                    If Not Directory.Exists(AddFolderSlash(split(2))) Then
                                        cntOkD += 1
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    If ii >= 10 Then
                                        Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                                                 DateAndTime.Now, _
                                                                 AccessLog.AccessLog.enmMessageLevel.WARNNING, _
                                                                 "RestoreOrDelete", _
                                                                 System.Reflection.MethodBase.GetCurrentMethod.Name & "(folder)", _
                                                                 , , _
                                                                 Marshal.GetLastWin32Error(), _
                                                                 split(2), "", " ", "")
                                    Else
                                        Threading.Thread.Sleep(100)
                                    End If
                                End Try
                            Next
                            If Directory.Exists(AddFolderSlash(split(2))) Then
                                cntNgD += 1
                                Continue For
                            End If
                        Catch ex As Exception
                            Call _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, _
                                                     DateAndTime.Now, _
                                                     AccessLog.AccessLog.enmMessageLevel.WARNNING, _
                                                     "RestoreOrDelete", _
                                                     System.Reflection.MethodBase.GetCurrentMethod.Name & "(Folder)", _
                                                     , , _
                                                     Marshal.GetLastWin32Error(), _
                                                     split(2), "", " ", "")
                            cntNgD += 1
                        End Try
                End Select

                ' Progress is set here from the loop index instead of with CountUp. An entry left
                ' through Continue For skips this update, and Value catches up when a later entry
                ' reaches it.
                Me._pd.TopMost = True
                ' Value is set to the number of entries handled so far.
                Me._pd.Value = i + 1
                Me._pd.Message = (i + 1).ToString & "/" & lstDelete.Count.ToString & "件 削除完了..."

            Next

            GoDelete = True

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Also runs on the cancel Exit Function path.
            If Not Me._pd Is Nothing Then Me._pd.Close()
        End Try

    End Function
    ''' <summary>
    ''' Called only from GoDelete's retry loop, so an exception here counts as one failed try there
    ''' and is retried up to ten times.
    ''' </summary>
    Private Sub DeleteDirectory(ByVal dir As String)
        Dim di As New System.IO.DirectoryInfo(dir)
        '属性をチェック（可能ならリードオンリーを解除）
        RemoveReadonlyAttribute(di)
        '再帰的にすべてのディレクトリとファイルを削除（読み取り専用であっても削除）
        di.Delete(True)
    End Sub
    ''' <summary>
    ''' Walks the tree depth first: it clears read-only on the directory itself, then on its direct
    ''' files, then recurses into each subdirectory. Setting Normal also removes every other
    ''' attribute, such as Hidden or System. An error at any depth is wrapped with this method's
    ''' name at each level, so a deep failure carries one name for each level of recursion.
    ''' </summary>
    Private Shared Sub RemoveReadonlyAttribute(ByVal dirInfo As System.IO.DirectoryInfo)
        Try
            'ディレクトリの属性を調べる
            If (dirInfo.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                '読み取り専用属性があればなくす
                dirInfo.Attributes = FileAttributes.Normal
            End If
            'ディレクトリ内のすべてのファイルに対して
            Dim fi As System.IO.FileInfo
            For Each fi In dirInfo.GetFiles()
                'ファイルの属性を調べる
                If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    '読み取り専用属性があればなくす
                    fi.Attributes = FileAttributes.Normal
                End If
            Next
            'ディレクトリ内のすべてのディレクトリに対して
            Dim di As System.IO.DirectoryInfo
            For Each di In dirInfo.GetDirectories()
                '再帰的に呼び出す
                RemoveReadonlyAttribute(New System.IO.DirectoryInfo(AddFolderSlash(di.FullName)))
            Next
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbNewLine + System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Maps the type code text to enmRestoreType by comparing it with the enum's numeric values
    ''' written as text. Anything else, including an empty or space-padded string, gives Other,
    ''' which sends GoRestore into its Case Else branch.
    ''' </summary>
    Private Function CheckFolderOrFile(ByVal StrSplit As String) As enmRestoreType
        Select Case StrSplit
            Case CInt(enmRestoreType.Folder).ToString
                Return enmRestoreType.Folder
            Case CInt(enmRestoreType.File).ToString
                Return enmRestoreType.File
            Case Else
                Return enmRestoreType.Other
        End Select
    End Function

End Class
