Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Functions, tables and enums shared by every part of the program and by the backup agent.
''' </summary>
Public Module CommonFunc

#Region "列挙型"
    ''' <summary>
    ''' Kind of a backup source. The first seven values are also the slots of
    ''' typSeparateSettings.tSetting (6 and later hold one folder each) and the indexes of BackupKind.
    ''' The names are used as tree node keys through ToString.
    ''' </summary>
    Public Enum enmBackupKind
        Desktop = 0
        MyDocuments = 1
        MyMusic = 2
        MyPictures = 3
        Mailer = 4
        Browser = 5
        FolderAtc = 6
        Addressbook
        Alladdin
        Bookmark
        BothSideSync
        ccc_Trash1
        ccc_Trash2
        CntxtMenu
        DataSend
        InternetExplorer
        KIND_DRIVE_FULL
        Login
        OneSideSync
        PersonalInformation
        System
        Thunderbird
        uEvtlog
        uKobetu
        uMail
        uMailClient
        uOutlook
        uOutlookClient
        uSyuusei
        [Option]
    End Enum

    ''' <summary>
    ''' Kind of a backup area on the destination. The values follow modCommon.FIX_DIR, and the
    ''' names are the codes written into restore lists, status files and log file names.
    ''' </summary>
    Public Enum enmRX77SourceType
        None = -1
        LD = 0
        NP
        MD
        MM
        MP
        DT
        OE
        OL
        TB
        WM
        WL
        BK
        IE
        FF
        LN
        DC
        AlaadinFolder
        LOGIN
        PersonalInformation
        StartUpFolder
        SYSTEM1
        [Option]
    End Enum

    Public Enum enmMediaType
        etmHardDisk = 0
        etmUsbDisk = 1
        etmNet = 2
        etmInvalid = 3
    End Enum

    ''' <summary>Backup selects bk_yyyyMMdd.status, Restore rt_yyyyMMdd.status.</summary>
    Public Enum enmLogMode
        Backup
        Restore
    End Enum

    ''' <summary>Second field of a restore or delete list record.</summary>
    Public Enum enmRestoreType
        Folder = 0
        File = 1
        Other = 2
    End Enum

    Public Enum enmCalUnitType
        [Byte]
        ectGB
    End Enum

    Public Enum enmOsKind
        enmWindows2000
        WindowsXpOrOther
        XP64
        WindowsVista
        Windows7
    End Enum

    Public Enum enmUNCPathConnected
        CONNECT
        ERR
    End Enum
#End Region

#Region "データ"
    ''' <summary>Display names of the backup kinds, indexed by enmBackupKind.</summary>
    Public BackupKind() As String = {"デスクトップ", "マイ ドキュメント", "マイ ミュージック", "マイ ピクチャ", "メール", "お気に入り", "任意のフォルダ", _
                                     "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}

    ''' <summary>Status and log keys, in the row order of UserStatusMonitor.</summary>
    Public _Backup() As String = {"DT", "MD", "MM", "MP", "OE", "OL", "TB", "WM", "WL", "BK", "IE", "FF", "LN"}

    ''' <summary>key::display name::registry key that shows it is installed::0 mailer / 1 browser</summary>
    Public MailerBrowser() As String = { _
        "OE::Outlook Express::SOFTWARE\Clients\Mail\Outlook Express::0", _
        "OL::Outlook::SOFTWARE\Clients\Mail\Microsoft Outlook::0", _
        "TB::Thunderbird::SOFTWARE\Clients\Mail\Mozilla Thunderbird::0", _
        "WM::Windows Mail::SOFTWARE\Clients\Mail\Windows Mail::0", _
        "WL::Windows Live Mail::SOFTWARE\Clients\Mail\Windows Live Mail::0", _
        "BK::Becky!::SOFTWARE\Clients\Mail\Becky!::0", _
        "IE::Internet Explorer::SOFTWARE\Clients\StartMenuInternet\IEXPLORE.EXE::1", _
        "FF::Firefox::SOFTWARE\Clients\StartMenuInternet\FIREFOX.EXE::1"}

    Public MethodBackupMailer() As String = {"定期的に", "日にち指定する", "すぐに"}
    Public MethodBackupInternet() As String = {"定期的に", "日にち指定する", "すぐに"}
    Public MethodBackupFolder() As String = {"定期的に", "日にち指定する", "すぐに"}

    ''' <summary>Extensions whose associated icons are offered for the backup files.</summary>
    Public EXTS() As String = {".abk", ".txt", ".doc", ".xls", ".pdf", ".zip", ".jpg", ".mp3", ".htm", ".exe"}

    ''' <summary>Root-relative system folders that are never listed.</summary>
    Public SystemRecoveryFolder As New List(Of String)(New String() {"System Volume Information", "$RECYCLE.BIN", "RECYCLER", "Recycled"})
#End Region

#Region "API"
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As UInteger
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    <DllImport("shell32.dll", CharSet:=CharSet.Unicode)> _
    Public Function SHGetFileInfoW(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Public Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Public Function SendMessage(ByVal hWnd As HandleRef, ByVal msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    <DllImport("AirBackCommons.dll", EntryPoint:="RX77Init", CharSet:=CharSet.Ansi)> _
    Public Function RX77Init(ByVal mode As Integer) As Integer
    End Function

    <DllImport("AirBackCommons.dll", EntryPoint:="RX77GetTargetBase", CharSet:=CharSet.Ansi)> _
    Public Function RX77GetTargetBase(ByVal source As enmRX77SourceType, ByVal backupFolder As String, ByVal outputFolder As StringBuilder) As Boolean
    End Function

    <DllImport("AirBackCommons.dll", EntryPoint:="RX77GetOriginalFileName", CharSet:=CharSet.Ansi)> _
    Public Function RX77GetOriginalFileName(ByVal storedPath As String, ByVal originalName As StringBuilder) As Boolean
    End Function

    <DllImport("AirBackCommons.dll", EntryPoint:="EzCrypt", CharSet:=CharSet.Ansi)> _
    Public Function EzCrypt(ByVal src As String, ByRef dest As Byte) As Integer
    End Function
#End Region

#Region "パス"
    ''' <summary>Returns the path with exactly one trailing backslash.</summary>
    Public Function AddFolderSlash(ByVal path As String) As String
        Return path.TrimEnd("\"c) & "\"
    End Function

    ''' <summary>Caption suffix for a destination: "" for no nickname, else " (nickname)".</summary>
    Public Function PlusNickName(ByVal nickname As String) As String
        If nickname Is Nothing OrElse nickname.Trim = "" Then Return ""
        Return " (" & nickname & ")"
    End Function
#End Region

#Region "ドライブ・メディア"
    ''' <summary>
    ''' True when the drive or folder answers within timeOut milliseconds. The probe runs on a
    ''' worker thread, so a dead network drive cannot hang the caller.
    ''' </summary>
    Public Function DriveInfoWithTimeout(ByVal drivePath As String, ByVal timeOut As Integer) As Boolean
        Dim isReady As Boolean = False
        Dim probe As New Thread(Sub()
                                    Try
                                        Dim root As String = Path.GetPathRoot(drivePath)
                                        isReady = New DriveInfo(root).IsReady AndAlso Directory.Exists(drivePath)
                                    Catch ex As Exception
                                        isReady = False
                                    End Try
                                End Sub)
        probe.IsBackground = True
        probe.Start()
        If Not probe.Join(timeOut) Then Return False
        Return isReady
    End Function

    ''' <summary>
    ''' True when the folder may be a backup destination. Floppy and optical drives, the system
    ''' drive root, the Windows folder and Program Files are refused with a message.
    ''' </summary>
    Public Function CheckDriveCanNotUse(ByVal selectedPath As String) As Boolean
        Dim dri As New DriveInfo(Path.GetPathRoot(selectedPath))
        If dri.Name.ToUpper = "A:\" Or dri.Name.ToUpper = "B:\" _
        Or dri.DriveType = DriveType.NoRootDirectory Or dri.DriveType = DriveType.CDRom Then
            MessageBox.Show("フロッピードライブ/光学ディスクを選択することはできません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Dim refused As New List(Of String)
        If Environment.GetEnvironmentVariable("SystemDrive") <> "" Then refused.Add(Environment.GetEnvironmentVariable("SystemDrive").ToUpper & "\")
        If Environment.GetEnvironmentVariable("windir") <> "" Then refused.Add(Environment.GetEnvironmentVariable("windir").ToUpper)
        If Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) <> "" Then refused.Add(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToUpper)
        If refused.Contains(selectedPath.ToUpper) Then
            MessageBox.Show("指定されたバックアップ先は許可されていません。" & vbCrLf & "別のドライブまたはフォルダを選択してください。", "AirBack 確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The \\server\share behind a network drive. Windows maps drive letters to shares; here the
    ''' mount table names the share that is mounted on the drive's root.
    ''' </summary>
    Public Function GetUNCPath(ByVal driveName As String, ByRef uncPath As String) As enmUNCPathConnected
        Try
            Dim root As String = driveName.TrimEnd("\"c, "/"c)
            If File.Exists("/proc/mounts") Then
                For Each line As String In File.ReadAllLines("/proc/mounts")
                    Dim f() As String = line.Split(" "c)
                    If f.Length > 2 AndAlso f(1) = root AndAlso f(0).StartsWith("//") Then
                        uncPath = f(0).Replace("/", "\")
                        Return enmUNCPathConnected.CONNECT
                    End If
                Next
            End If
            Return enmUNCPathConnected.ERR
        Catch ex As Exception
            Return enmUNCPathConnected.ERR
        End Try
    End Function

    ''' <summary>Index in the HardDisk / USB / Network image lists.</summary>
    Public Function ChgEnumMediaType(ByVal mediaType As enmMediaType) As Integer
        Select Case mediaType
            Case enmMediaType.etmUsbDisk
                Return 1
            Case enmMediaType.etmNet
                Return 2
            Case Else
                Return 0
        End Select
    End Function
#End Region

#Region "サイズ単位"
    ''' <summary>Used and free bytes as text: (0) used, (1) free.</summary>
    Public Function CnvUnit(ByVal unit As enmCalUnitType, ByVal usedBytes As Long, ByVal freeBytes As Long) As String()
        Return New String() {FormatSize(unit, usedBytes), FormatSize(unit, freeBytes)}
    End Function

    Private Function FormatSize(ByVal unit As enmCalUnitType, ByVal bytes As Long) As String
        Dim units() As String = {"バイト", "KB", "MB", "GB", "TB"}
        Dim value As Double = bytes
        Dim ix As Integer = 0
        If unit = enmCalUnitType.ectGB Then
            Return (bytes / 1024.0 ^ 3).ToString("#,##0.00") & " GB"
        End If
        Do While value >= 1024 AndAlso ix < units.Length - 1
            value /= 1024
            ix += 1
        Loop
        Return If(ix = 0, value.ToString("#,##0"), value.ToString("#,##0.00")) & " " & units(ix)
    End Function
#End Region

#Region "パスフレーズ"
    Private ReadOnly PASS_KEY() As Byte = Encoding.ASCII.GetBytes("RX77-C110")

    ''' <summary>Stored form of a passphrase: its UTF-8 bytes mixed with a fixed key, in Base64.</summary>
    Public Function DoEncryptPassphrase(ByVal plain As String) As String
        Return Convert.ToBase64String(MixKey(Encoding.UTF8.GetBytes(plain)))
    End Function

    Public Function DoDecryptPassphrase(ByVal encrypted As String) As String
        If encrypted Is Nothing OrElse encrypted = "" Then Return ""
        Return Encoding.UTF8.GetString(MixKey(Convert.FromBase64String(encrypted)))
    End Function

    ''' <summary>The passphrase as the key bytes the restore functions take.</summary>
    Public Function DoDecryptPassphrase2(ByVal encrypted As String) As Byte()
        Return Encoding.UTF8.GetBytes(DoDecryptPassphrase(encrypted))
    End Function

    ''' <summary>True when plain is the passphrase whose stored form is challenge.</summary>
    Public Function ChallengePassphrase(ByVal challenge As String, ByVal plain As String) As Boolean
        Try
            Return DoDecryptPassphrase(challenge) = plain
        Catch ex As FormatException
            Return False
        End Try
    End Function

    Public Function CheckPassphrase(ByVal challengeCode As String, ByVal passphrase As String) As Boolean
        Return ChallengePassphrase(challengeCode, passphrase)
    End Function

    Private Function MixKey(ByVal data() As Byte) As Byte()
        For i As Integer = 0 To data.Length - 1
            data(i) = data(i) Xor PASS_KEY(i Mod PASS_KEY.Length)
        Next
        Return data
    End Function

    ''' <summary>MD5 of the UTF-8 text as lower-case hex.</summary>
    Public Function CalcMD5(ByVal text As String) As String
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(text))).Replace("-", "").ToLower
        End Using
    End Function
#End Region

#Region "メーラー・ブラウザ"
    ''' <summary>True when the registry key of an installed mailer or browser exists; its icon comes back.</summary>
    Public Function ExistsRegKey(ByVal regKey As String, ByRef icon As Icon) As Boolean
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(regKey)
        If key Is Nothing Then Return False
        Try
            Dim exe As String = ""
            Dim cmd As RegistryKey = key.OpenSubKey("shell\open\command")
            If cmd IsNot Nothing Then exe = CStr(cmd.GetValue("", "")).Trim(""""c)
            If exe <> "" AndAlso File.Exists(exe) Then
                icon = Icon.ExtractAssociatedIcon(exe)
            Else
                icon = SystemIcons.Application
            End If
            Return True
        Finally
            key.Close()
        End Try
    End Function

    ''' <summary>Display name of a mailer or browser key ("OL" gives "Outlook").</summary>
    Public Function GetMailerBrowerName(ByVal key As String, ByVal nameKind As Integer) As String
        For Each entry As String In MailerBrowser
            Dim f() As String = Split(entry, "::")
            If f(0) = key Then Return f(nameKind + 1)
        Next
        Return key
    End Function

    Public Function GetRx77SourceTypeMailorBrowser(ByVal key As String) As enmRX77SourceType
        Dim t As enmRX77SourceType
        If [Enum].TryParse(key, t) AndAlso t >= enmRX77SourceType.OE AndAlso t <= enmRX77SourceType.FF Then Return t
        Return enmRX77SourceType.None
    End Function

    ''' <summary>The stored method is the index in MethodBackupMailer.</summary>
    Public Function GetEnumBackupKindMailer(ByVal index As Integer) As Integer
        Return index
    End Function

    Public Function GetEnumBackupKindInternet(ByVal index As Integer) As Integer
        Return index
    End Function

    Public Function GetEnumBackupKindFolder(ByVal index As Integer) As Integer
        Return index
    End Function
#End Region

#Region "アイコン"
    ''' <summary>
    ''' The icon of the program that opens files of ext, or defaultImage when there is none. Tag
    ''' names the icon's source, so equal icons have equal tags.
    ''' </summary>
    Public Function GetIconImage(ByVal ext As String, ByVal defaultImage As Image, ByVal isLarge As Boolean) As Image
        Dim exe As String = FindAssociatedExecutableFile(ext)
        Dim img As Image = defaultImage
        If exe <> "" AndAlso File.Exists(exe) Then
            img = Icon.ExtractAssociatedIcon(exe).ToBitmap
            img.Tag = exe
        Else
            img.Tag = "default"
        End If
        Return img
    End Function

    ''' <summary>The executable registered to open files of ext, or "".</summary>
    Public Function FindAssociatedExecutableFile(ByVal ext As String) As String
        Dim progKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(ext)
        If progKey Is Nothing Then Return ""
        Dim progId As String = CStr(progKey.GetValue("", ""))
        progKey.Close()
        Dim cmdKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(progId & "\shell\open\command")
        If cmdKey Is Nothing Then Return ""
        Dim cmd As String = CStr(cmdKey.GetValue("", "")).Trim
        cmdKey.Close()
        If cmd.StartsWith("""") Then Return cmd.Substring(1, cmd.IndexOf(""""c, 1) - 1)
        Return cmd.Split(" "c)(0)
    End Function
#End Region

#Region "リストビュー"
    ''' <summary>
    ''' Fills items(index) with a folder (Name "0") or file (Name "1"): name, size in KB, type and
    ''' modified time, with the shell icon when one is given; index then moves on.
    ''' </summary>
    Public Function AddItemToListView(ByVal isChecked As Boolean, ByVal fullPath As String, ByVal lastWrite As Date, _
                                      ByRef items() As ListViewItem, ByVal images As ImageList, _
                                      ByRef iconHandles As List(Of IntPtr), ByRef index As Integer) As Boolean
        Try
            Dim isFolder As Boolean = Directory.Exists(fullPath)
            Dim item As New ListViewItem(Path.GetFileName(fullPath))
            item.Name = If(isFolder, "0", "1")
            item.Checked = isChecked
            item.SubItems.Add(If(isFolder, "", Math.Ceiling(New FileInfo(fullPath).Length / 1024).ToString("#,##0")))
            item.SubItems.Add(If(isFolder, "ファイル フォルダ", Path.GetExtension(fullPath).TrimStart("."c).ToUpper & " ファイル"))
            item.SubItems.Add(lastWrite.ToString("yyyy/MM/dd HH:mm"))
            Dim info As New SHFILEINFO
            SHGetFileInfoW(fullPath, 0, info, Marshal.SizeOf(info), &H100)
            If info.hIcon <> IntPtr.Zero Then
                images.Images.Add(Icon.FromHandle(info.hIcon))
                iconHandles.Add(info.hIcon)
                item.ImageIndex = images.Images.Count - 1
            End If
            items(index) = item
            index += 1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "OS・バージョン"
    Public Function GetOsVersion() As enmOsKind
        Dim v As Version = Environment.OSVersion.Version
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return enmOsKind.WindowsVista
        Select Case True
            Case v.Major = 5 AndAlso v.Minor = 0
                Return enmOsKind.enmWindows2000
            Case v.Major = 5 AndAlso v.Minor = 1
                Return enmOsKind.WindowsXpOrOther
            Case v.Major = 5
                Return enmOsKind.XP64
            Case v.Major = 6 AndAlso v.Minor = 0
                Return enmOsKind.WindowsVista
            Case Else
                Return enmOsKind.Windows7
        End Select
    End Function

    Public Function Is64bitOS() As Boolean
        Return Environment.Is64BitOperatingSystem
    End Function

    ''' <summary>
    ''' Product version of the program and of AirBackAgent.exe beside it ("" when absent). With
    ''' isNoHyphen the hyphens are removed.
    ''' </summary>
    Public Sub GetMeVersionWithAgent(ByRef verMain As String, ByRef verAgent As String, ByVal isNoHyphen As Boolean)
        Dim exe As String = Application.ExecutablePath
        verMain = FileVersionInfo.GetVersionInfo(exe).ProductVersion
        Dim agent As String = Path.Combine(Path.GetDirectoryName(exe), "AirBackAgent.exe")
        verAgent = If(File.Exists(agent), FileVersionInfo.GetVersionInfo(agent).ProductVersion, "")
        If verMain Is Nothing Then verMain = ""
        If verAgent Is Nothing Then verAgent = ""
        If isNoHyphen Then
            verMain = verMain.Replace("-", "")
            verAgent = verAgent.Replace("-", "")
        End If
    End Sub

    ''' <summary>
    ''' Removes the copies of the program's files that UAC virtualisation left under
    ''' %LOCALAPPDATA%\VirtualStore for the program folder.
    ''' </summary>
    Public Sub DeleteVirtualStoreFiles()
        Try
            Dim exeDir As String = Path.GetDirectoryName(Application.ExecutablePath)
            Dim store As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "VirtualStore"), _
                                               exeDir.Substring(Path.GetPathRoot(exeDir).Length))
            If Directory.Exists(store) Then Directory.Delete(store, True)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module
