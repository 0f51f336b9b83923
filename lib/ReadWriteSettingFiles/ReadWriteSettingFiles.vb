Imports CommonVB
Imports CommonVB.CommonFunc

''' <summary>
''' The settings files: common.cfg (typSettingMain, one F record per destination) and one file
''' per destination (typSeparateSettings), in the settings folder and, for each destination, on
''' the medium under &lt;destination&gt;\RI\&lt;user&gt;.
''' </summary>
Public Class ReadWriteSettingFiles

    ''' <summary>Settings of one backup source (one row of the sources page).</summary>
    Public Structure typSetting
        Dim BackupKind As enmBackupKind
        Dim BackupObject As List(Of String)
        Dim IsNotRejectTrash As List(Of Boolean)
        Dim RejectFolder As List(Of String)
        Dim RejectFile As List(Of String)
        Dim IsDoAct As Boolean
        Dim SaveGeneration As Integer
        Dim DeleteMode As Integer
        Dim SecurityMode As Boolean
        Dim BackupKindMailer As Integer
        Dim BackupKindBrowser As Integer
        Dim BackupKindFolder As Integer
        Dim BackupInterval As Integer
        Dim SchduleMode As Integer
        ''' <summary>One list per weekday of "hh:mm" entries.</summary>
        Dim DayOfWeek() As List(Of String)
        Dim AutoCompleter As UShort
        Dim BackupSpeed As UShort
        Dim TimeStampFAT As Boolean

        Public Sub Initialize(ByVal kind As enmBackupKind)
            BackupKind = kind
            BackupObject = New List(Of String)
            IsNotRejectTrash = New List(Of Boolean)
            RejectFolder = New List(Of String)
            RejectFile = New List(Of String)
            IsDoAct = False
            SaveGeneration = 3
            DeleteMode = 0
            SecurityMode = False
            BackupKindMailer = 0
            BackupKindBrowser = 0
            BackupKindFolder = 0
            BackupInterval = 0
            SchduleMode = 0
            ReDim DayOfWeek(6)
            For i As Integer = 0 To 6
                DayOfWeek(i) = New List(Of String)
            Next
            AutoCompleter = 2
            BackupSpeed = 3
            TimeStampFAT = False
        End Sub

        Public Function CloneCopy() As typSetting
            Dim c As typSetting = Me
            c.BackupObject = New List(Of String)(BackupObject)
            c.IsNotRejectTrash = New List(Of Boolean)(IsNotRejectTrash)
            c.RejectFolder = New List(Of String)(RejectFolder)
            c.RejectFile = New List(Of String)(RejectFile)
            ReDim c.DayOfWeek(DayOfWeek.Length - 1)
            For i As Integer = 0 To DayOfWeek.Length - 1
                c.DayOfWeek(i) = New List(Of String)(DayOfWeek(i))
            Next
            Return c
        End Function

        Public Sub SetAutoCompleter(ByVal value As UShort)
            AutoCompleter = value
        End Sub

        Public Sub SetBackupSpeed(ByVal value As UShort)
            BackupSpeed = value
        End Sub

        Public Sub SetTimeStampFAT(ByVal value As Boolean)
            TimeStampFAT = value
        End Sub
    End Structure

    ''' <summary>The backup sources of one destination (its individual settings file).</summary>
    Public Structure typSeparateSettings
        Dim tSetting As List(Of typSetting)
        Dim FileName As String
        Dim MediaType As enmMediaType
        Dim SepareteUpdate As Integer
        Dim Version As String

        ''' <summary>Six fixed slots: desktop, documents, music, pictures, mail, browser.</summary>
        Public Sub Initialize()
            tSetting = New List(Of typSetting)
            For kind As Integer = enmBackupKind.Desktop To enmBackupKind.Browser
                Dim t As New typSetting
                t.Initialize(CType(kind, enmBackupKind))
                tSetting.Add(t)
            Next
            FileName = ""
            MediaType = enmMediaType.etmHardDisk
            SepareteUpdate = 0
            Version = ""
        End Sub

        Public Function CloneCopy() As typSeparateSettings
            Dim c As typSeparateSettings = Me
            If tSetting IsNot Nothing Then
                c.tSetting = New List(Of typSetting)
                For Each t As typSetting In tSetting
                    c.tSetting.Add(t.CloneCopy)
                Next
            End If
            Return c
        End Function
    End Structure

    ''' <summary>One backup destination (an F record of common.cfg).</summary>
    Public Structure typSeparateFile
        Dim BackupToFolder As String
        Dim Nickname As String
        Dim Comment As String
        Dim IsCompress As Boolean
        Dim IsEncryption As Boolean
        ''' <summary>The passphrase in stored form (CommonFunc.DoEncryptPassphrase).</summary>
        Dim PassPhrase As String
        Dim FileName As String

        Public Sub Initialize()
            BackupToFolder = ""
            Nickname = ""
            Comment = ""
            IsCompress = False
            IsEncryption = False
            PassPhrase = DoEncryptPassphrase("")
            FileName = ""
        End Sub

        Public Function CloneCopy() As typSeparateFile
            Return Me
        End Function
    End Structure

    ''' <summary>The common settings (common.cfg).</summary>
    Public Structure typSettingMain
        Dim tSeparateFile As List(Of typSeparateFile)
        Dim RejectFolderName As List(Of String)
        Dim RejectExtName As List(Of String)
        Dim RelationExt As String
        Dim LogPath As String
        Dim SaveLogInterval As Integer
        Dim IsRejectHideFile As Boolean
        Dim IsOneGeneration As Boolean

        Public Sub Initialize()
            tSeparateFile = New List(Of typSeparateFile)
            RejectFolderName = New List(Of String)
            RejectExtName = New List(Of String)
            RelationExt = ".abk"
            LogPath = ""
            SaveLogInterval = 30
            IsRejectHideFile = True
            IsOneGeneration = False
        End Sub

        Public Function CloneCopy() As typSettingMain
            Dim c As typSettingMain = Me
            If tSeparateFile IsNot Nothing Then c.tSeparateFile = New List(Of typSeparateFile)(tSeparateFile)
            If RejectFolderName IsNot Nothing Then c.RejectFolderName = New List(Of String)(RejectFolderName)
            If RejectExtName IsNot Nothing Then c.RejectExtName = New List(Of String)(RejectExtName)
            Return c
        End Function

        Public Sub AddSeparateFile(ByVal t As typSeparateFile)
            If tSeparateFile Is Nothing Then tSeparateFile = New List(Of typSeparateFile)
            tSeparateFile.Add(t)
        End Sub

        Public Sub DelSeparateFile(ByVal index As Integer)
            tSeparateFile.RemoveAt(index)
        End Sub

        ''' <summary>Adds an excluded folder, lower-cased, once.</summary>
        Public Sub AddRejectFolder(ByVal path As String)
            If RejectFolderName Is Nothing Then RejectFolderName = New List(Of String)
            If RejectFolderName.IndexOf(path.ToLower) < 0 Then RejectFolderName.Add(path.ToLower)
        End Sub
    End Structure

End Class
