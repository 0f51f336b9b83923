' Collects support material into an existing folder. CopySupportFiles checks the target folder and
' the INI file, reads the log and settings folder paths from the INI's Folder section through
' GetPrivateProfileString, and passes them to CopyZipBase. CopyZipBase copies the INI file and the
' settings folder into a cfg subfolder. It also copies the log folder into a log subfolder, unless
' the log folder lies inside the settings folder. CopyDirectory does the recursive copying, and
' failures travel back as a False result with text in the shared ByRef msg.
Imports System.IO

Public Class clsCopySupportFiles
    Implements AirBackSupport.InterfaceSupportFileCollector

    ''' <summary>
    ''' Section and key names read from the INI file: Set holds the settings folder and Log holds
    ''' the log folder.
    ''' </summary>
    Private Const SEC_FOLDER = "Folder"
    Private Const KEY_CFG = "Set"
    Private Const KEY_LOG = "Log"

    ' DllImportによるWin32APIの宣言（関数名は、APIと同じにしておくこと）
    Private Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" _
        (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As System.Text.StringBuilder, _
        ByVal nSize As Integer, _
        ByVal iniFilename As String) As Integer

    ' NOTE: 2010/3/17 MakeZipinVb()をCopySupportFiles()へ変更
    Private Function CopySupportFiles(ByVal dstDir As String, ByVal iniFile As String) As Boolean Implements AirBackSupport.InterfaceSupportFileCollector.CopySupportFiles
        ' Returns False without copying if the target folder or INI file is missing, or if either
        ' folder key is empty; a failed copy also shows an error box with the collected message
        ' before returning False.
        Try
            '保存先のチェック（dstDir) フォルダが存在しない場合は False を戻す
            If Directory.Exists(dstDir) = False Then
                Return False
            End If

            'Iniファイルの存在チェック
            If File.Exists(iniFile) = False Then
                Return False
            End If

            '------------------------------------------
            'NOTE:   2008.02.20
            '重複削除前のログを保管する
            '------------------------------------------
            Dim logFolder, cfgFolder As String
            ' ReadStringFromIni returns an empty string when the key is absent, so an unset path
            ' stops the collection here.
            logFolder = ReadStringFromIni(iniFile, SEC_FOLDER, KEY_LOG)
            If logFolder.Length = 0 Then
                Return False
            End If
            cfgFolder = ReadStringFromIni(iniFile, SEC_FOLDER, KEY_CFG)
            If cfgFolder.Length = 0 Then
                Return False
            End If
            Dim msg As String = ""
            '' NOTE: ログ採取用パスなどの内容を含む設定ファイル（Default.ini）と
            'ログを採取する
            If CopyZipBase(dstDir, iniFile, logFolder, cfgFolder, msg) = False Then
                ' msg holds the exception text plus the suffix naming the failed step, both built
                ' up in CopyZipBase.
                Windows.Forms.MessageBox.Show(msg, "AirBack エラー [M0101]", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False

            End If
            '------------------------------------------
            'NOTE:   2008.02.20   ここまで
            ' -----------------------------------------

            Return True
        Catch ex As Exception
            ' Any unexpected exception is thrown again as a plain Exception that carries only the
            ' original message.
            Throw New Exception(ex.Message)

        End Try

    End Function
    ''' <summary>
    ''' サポート用ファイルのコピーを行う
    ''' </summary>
    ''' <param name="tempZipFolder">AirBackExec.zipへ採取する際の一時作業フォルダ</param>
    ''' <param name="iniFile">Default.iniのフルパス</param>
    ''' <param name="logFolder">ログ格納フォルダ</param>
    ''' <param name="cfgFolder">設定ファイル（Settings.xml)が入っているフォルダ</param>
    ''' <param name="msg">エラーメッセージを格納する変数のポインタ</param>
    Private Function CopyZipBase(ByVal tempZipFolder As String, _
                                 ByVal iniFile As String, _
                                 ByVal logFolder As String, _
                                 ByVal cfgFolder As String, _
                                 Optional ByRef msg As String = "") As Boolean

        ' tempZipFolder is created when absent, so this method does not depend on the caller's
        ' existence check.
        Try
            '1. 一時作業用zipフォルダーを作成 (フォルダがない時のみ）
            If Directory.Exists(tempZipFolder) = False Then
                Directory.CreateDirectory(tempZipFolder)
            End If
            'ini ファイルを一時作業用zipフォルダーにコピー
            If File.Exists(iniFile) = True Then
                ' File.Copy without overwrite throws if a file of the same name already exists in
                ' the target, which ends in the Catch and a False result.
                File.Copy(iniFile, Path.Combine(tempZipFolder, Path.GetFileName(iniFile)))
            End If

            'フォルダーごとコピーする。
            If Directory.Exists(cfgFolder) = True Then
                ' The cfg folder is created here first, so CopyDirectory finds it already existing
                ' and does not copy the source folder's attributes onto it.
                If Directory.Exists(tempZipFolder + "\cfg") = False Then
                    Directory.CreateDirectory(tempZipFolder + "\cfg")
                End If
                If CopyDirectory(cfgFolder, tempZipFolder + "\cfg", msg) = False Then
                    ' msg already holds the exception text from CopyDirectory; the suffix names
                    ' which step failed.
                    msg = msg + "設定ファイルのコピーに失敗しました。"
                    Return False
                End If
            End If
            '２．AirBackデータフォルダー内にログファイルが存在してもしなくても、
            '   バックアップファイルの恩恵を受けても、ログファイルのコピーが成功すれば、OKを戻す。
            'NOTE: 2007.07.04 (for JP1)
            'ログフォルダ= AirBackデータフォルダーの場合（つまり、AirBackデータフォルダー内にログファイルがあるとき）
            '１．ログフォルダをコピーすることによって、AirBackデータフォルダー内のログフォルダも
            'Zipにコピーされる。この場合、AirBackデータフォルダー内にバックアップファイルが存在する
            ' ->バックアップファイルがコピーされる。
            '２．ログフォルダをコピーすることによって、AirBackデータフォルダー内のログフォルダも
            'Zipにコピーされる。 この場合、すにAirBackデータフォルダー内にバックアップファイルがコピーされていて
            'しかも存在確認もしている（２重処理になる。）
            '３．もしも、ログフォルダが、AirBackデータフォルダーのようにストレージでない場合（NWとかUSBとか）
            '   当然のように、現在バックアップしているバックアップファイルは存在しないので、コピー不要である。
            '----------------------
            If (logFolder.ToLower.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar).IndexOf(cfgFolder.ToLower.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar) = 0 Then
                ' Both paths are lowercased, trimmed of trailing separators and given exactly one,
                ' so the test asks whether the log folder equals or lies under the settings
                ' folder. For example, cfg C:\AB\ and log c:\ab\Log give "c:\ab\log\", which
                ' starts with "c:\ab\", so the logs were already copied under cfg. The added
                ' separator keeps C:\AB2 from matching C:\AB.
                Return True
            End If
            'NOTE: ログフォルダは重複防止を行わない
            If Directory.Exists(logFolder) = True Then
                ' A missing log folder is not an error; the method still returns True.
                If Directory.Exists(tempZipFolder + "\log") = False Then
                    Directory.CreateDirectory(tempZipFolder + "\log")
                End If
                If CopyDirectory(logFolder, tempZipFolder + "\log", msg) = False Then
                    msg = msg + "ログのコピーに失敗しました。"
                    Return False
                End If

            End If
            Return True
        Catch ex As Exception
            ' ToString already contains the message, so msg repeats it after the colon.
            msg = ex.ToString + ":" + ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' フォルダー丸ごとコピーを行う
    ''' </summary>
    Private Function CopyDirectory(ByVal sourceDirName As String, ByVal destDirName As String, _
                                          Optional ByRef msg As String = "") As Boolean
        ' Copies every file of sourceDirName into destDirName and then recurses into each
        ' subfolder. The first failure returns False with the exception text in msg, and the same
        ' msg is passed down so the outer caller sees the inner error.
        Try
            '移動先フォルダーが存在しない時は作成する
            If System.IO.Directory.Exists(destDirName) = False Then
                ' Attributes are copied only when this call creates the folder; a folder that
                ' already existed keeps its own attributes.
                System.IO.Directory.CreateDirectory(destDirName)
                '属性もコピー
                System.IO.File.SetAttributes(destDirName, System.IO.File.GetAttributes(sourceDirName))
            End If

            '末尾に"\"をつける
            If destDirName(destDirName.Length - 1) <> Path.DirectorySeparatorChar Then
                ' The trailing separator lets file and folder names be appended by plain
                ' concatenation below.
                destDirName = destDirName + Path.DirectorySeparatorChar
            End If

            'コピー先のディレクトリにコピーする
            'すべてのファイルをコピーする
            Dim files As String()
            files = System.IO.Directory.GetFiles(sourceDirName)

            Dim file As String
            For Each file In files
                ' The True argument overwrites files of the same name already in the target.
                System.IO.File.Copy(file, destDirName + System.IO.Path.GetFileName(file), True)
            Next file
            '再帰的にサブフォルダもコピーする
            'インストーラーは入手できるのでサポートファイルには含まない
            Dim subdirs As String()

            subdirs = System.IO.Directory.GetDirectories(sourceDirName)
            Dim dir As String
            For Each dir In subdirs
                ' Any subfolder named installer, in any letter case and at any depth, is left out
                ' together with its contents.
                If Path.GetFileName(dir).ToLower = "installer" Then
                    Continue For
                End If

                ' Stops at the first subfolder that fails; files and folders copied before it stay
                ' in place.
                If CopyDirectory(dir, destDirName + System.IO.Path.GetFileName(dir), msg) = False Then
                    Return False
                End If
            Next dir
            Return True
        Catch ex As Exception
            msg = ex.ToString + ":" + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' wrapper of "GetPrivateProfileString"
    ''' </summary>
    Private Function ReadStringFromIni(ByVal IniFile As String, ByVal SectionName As String, _
                            ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
        Try
            ' The 1024-character capacity is passed as nSize, so longer values come back cut to
            ' fit the buffer.
            Dim strWork As New System.Text.StringBuilder("", 1024)
            Dim Length, Ret As Integer

            ' A missing file returns DefaultVal without calling the API.
            If File.Exists(IniFile) = False Then
                Return DefaultVal
            End If
            Length = strWork.Capacity  'wordBufSize

            Ret = GetPrivateProfileString(SectionName, _
                                          KeyName, _
                                          DefaultVal, _
                                          strWork, _
                                          Length, _
                                          IniFile)
            ' When the section or key is absent, the API writes lpDefault into the buffer, so
            ' DefaultVal comes back.
            Return strWork.ToString            '取り出した文字列

        Catch ex As Exception
            ' Wraps any failure in an ApplicationException whose text ends with this method's name
            ' on a new line.
            Throw New ApplicationException(ex.Message & vbCrLf _
                                & System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try
    End Function

End Class
