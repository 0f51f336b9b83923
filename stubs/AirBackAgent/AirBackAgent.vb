' Stand-in for AirBackAgent.exe, the maker's backup engine, which was never shipped. The tray program
' (frmStartup.KickAgent) starts it from its own folder as "AirBackAgent.exe edition=rx77c_110 [1]", finds it
' with Process.GetProcessesByName("AirBackAgent"), kills it at every start and commands it over the
' CommunicateAgent link. This small agent
'  - reads <ApplicationData>\RI\AirBackPersonal\AirBackPersonal.ini ([TCP/IP] HostName, PortUiToAgent,
'    PortAgentToUi; [Folder] Set, Log; [Network] Timeout) and the settings with ReadWriteSettingFiles;
'  - listens on HostName:PortUiToAgent: BAO backs up every destination (after a backup that runs), WRF
'    reloads the settings, FIN ends the process, GO and anything else are acknowledged and ignored; the
'    argument 1 backs up at once;
'  - backs up periodic sources every BackupInterval hours and scheduled ones at their times (Agent.vb);
'  - copies plain files in the layout the restore pages read and writes the status and log files the
'    program shows (Backup.vb).
' Under Mono a managed exe runs as "mono-sgen AirBackAgent.exe", and Mono names another process after its
' executable file ("mono-sgen"), so GetProcessesByName("AirBackAgent") finds an agent only when that file
' is named AirBackAgent: the agent starts itself once more through a copy of the running Mono runtime
' named AirBackAgent beside it, and the first process ends at once.
' Left out: mail and browser programs whose data folder is not known, or that are not registered (each
' such key is logged), compression, encryption and file name conversion, DeleteMode, drive-letter moves
' (KickExecuteMedia / KickFindMedia), and "immediate" (すぐに) sources, and mail and browser sources, run
' on BAO and the argument 1 only.
Imports System.IO
Imports System.Text

Module Program

    Private Const PROGRAM_NAME As String = "AirBackPersonal"
    Private Const AGENT_NAME As String = "AirBackAgent"

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Friend Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFilename As String) As Boolean

    Sub Main(ByVal args() As String)
        If RestartUnderOwnName(args) Then Return
        ' The same folder frmStartup.ReadIni builds for the program.
        Dim dataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RI\" & PROGRAM_NAME)
        Dim agent As New Agent(dataFolder, Path.Combine(dataFolder, PROGRAM_NAME & ".ini"))
        agent.Run(Array.IndexOf(args, "1") >= 0)
    End Sub

    ''' <summary>
    ''' Under Mono, unless this process already runs on a runtime file named AirBackAgent: copies the
    ''' runtime to AirBackAgent beside this exe (when missing or of another size), starts this exe with the
    ''' same arguments through it and returns True. False (run here) elsewhere or when that fails.
    ''' </summary>
    Private Function RestartUnderOwnName(ByVal args() As String) As Boolean
        If Type.GetType("Mono.Runtime") Is Nothing Then Return False
        Dim runtime As String = Process.GetCurrentProcess.MainModule.FileName
        If Path.GetFileName(runtime) = AGENT_NAME Then Return False
        Try
            Dim exe As String = Reflection.Assembly.GetEntryAssembly.Location
            Dim named As String = Path.Combine(Path.GetDirectoryName(exe), AGENT_NAME)
            If Not File.Exists(named) OrElse New FileInfo(named).Length <> New FileInfo(runtime).Length Then
                File.Copy(runtime, named, True)
            End If
            Dim start As New ProcessStartInfo(named, """" & exe & """ " & String.Join(" ", args))
            start.UseShellExecute = False
            start.CreateNoWindow = True
            Process.Start(start)
            Return True
        Catch ex As Exception
            Console.Error.WriteLine(AGENT_NAME & ": " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>The value of section/key in the ini file, or defaultValue when it is missing or empty.</summary>
    Friend Function ReadIni(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim value As New StringBuilder(1024)
        GetPrivateProfileString(section, key, "", value, value.Capacity, file)
        Return If(value.ToString = "", defaultValue, value.ToString)
    End Function

End Module
