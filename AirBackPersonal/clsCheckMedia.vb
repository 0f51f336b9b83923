' Decides whether a media folder belongs to this machine's settings by comparing pipe-delimited
' config files in two folders. CheckMedia drives the flow. The media's common.cfg names an
' individual file through its first "F" record, and that file's "I" record gives a version and an
' update count. The settings folder must list the same file name and hold a copy whose version and
' count match. MediaPath and SetttingPath must be set first, because both checks fail while those
' paths are empty, and CheckChallengcode reuses the same "F" record to pass its field 2 to a
' passphrase check.
Imports AirBackSupport
Imports System.IO

Public Class clsCheckMedia
    Implements IDisposable
    Private _ModeBeta As Boolean = False
    Private _MediaPath As String = ""
    Private _SettingPath As String = ""
    Private _MediaKey As String = ""

    ''' <summary>
    ''' Holds the values taken from an individual file's "I" record: field 1 as Version and field 3
    ''' as cntUpdate.
    ''' </summary>
    Private Structure typConfigIndividual
        Public Version As String
        Public cntUpdate As Integer
    End Structure
    ''' <summary>
    ''' Result of CheckMedia: NG when files are missing or unreadable, OTHER when the media reads
    ''' fine but the settings folder does not match it, MINE when version and update count agree.
    ''' </summary>
    Friend Enum enmCheckMedia
        NG
        OTHER
        [MINE]
    End Enum

#Region "PROPERTY"
    Friend WriteOnly Property ModeBeta() As Boolean
        Set(ByVal value As Boolean)
            Me._ModeBeta = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the folder as value\RI\ plus the current user name, so for value "E:\" the media
    ''' files are looked for under "E:\RI\" followed by Environment.UserName.
    ''' </summary>
    Friend WriteOnly Property MediaPath() As String
        Set(ByVal value As String)
            Me._MediaPath = ""
            Me._MediaPath = Path.Combine(value, "RI")
            Me._MediaPath = Path.Combine(Me._MediaPath, Environment.UserName)
        End Set
    End Property
    Friend WriteOnly Property SetttingPath() As String
        Set(ByVal value As String)
            Me._SettingPath = value
        End Set
    End Property
#End Region

#Region "MEMBERS"
    ''' <summary>
    ''' CheckMedia
    ''' </summary>
    Friend Function CheckMedia(Optional ByRef passPhraseMedia As String = "") As enmCheckMedia
        ' passPhraseMedia receives field 2 of the media's first "F" record once the media
        ' common.cfg has been parsed, even when the final result is NG or OTHER.
        Dim configCommonSetting As String
        Dim configCommonMedia As String
        Dim mediaIndividualName As String = ""

        Dim infConfigIndividualSeting As typConfigIndividual
        Dim infConfigIndividualMedia As typConfigIndividual

        Try
            If Me._MediaPath.Trim = "" Or Me._SettingPath.Trim = "" Then
                Return enmCheckMedia.NG
            End If

            If Not Directory.Exists(Me._SettingPath) Then Return enmCheckMedia.NG
            If Not Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(Me._MediaPath)) Then Return enmCheckMedia.NG

            configCommonSetting = Path.Combine(Me._SettingPath, "common.cfg")
            configCommonMedia = Path.Combine(Me._MediaPath, "common.cfg")

            If Not File.Exists(configCommonSetting) Then Return enmCheckMedia.NG
            If Not File.Exists(configCommonMedia) Then Return enmCheckMedia.NG

            ' If the media common.cfg has no "F" record with at least five fields, the name comes
            ' back empty. Path.Combine then yields the media folder itself, File.Exists is false
            ' for a folder, and the result is NG.
            mediaIndividualName = GetIndivualFileNameOnMedia(configCommonMedia, passPhraseMedia)

            If Not File.Exists(Path.Combine(Me._MediaPath, mediaIndividualName)) Then
                Return enmCheckMedia.NG
            End If

            Dim isOK As Boolean
            infConfigIndividualMedia = Nothing
            ' An individual file with no "I" record, fewer than five fields, or a non-numeric
            ' field 3 gives NG here.
            isOK = Me.GetIndivualInfo(Path.Combine(Me._MediaPath, mediaIndividualName), infConfigIndividualMedia)
            If Not isOK Then Return enmCheckMedia.NG
            Dim mediaKeyOnCommon As String = ""
            ' If the settings common.cfg does not list this file name, the media is readable but
            ' not registered to these settings, so the result is OTHER rather than NG.
            isOK = CheckContent(mediaIndividualName, configCommonSetting, mediaKeyOnCommon)
            If Not isOK Then Return enmCheckMedia.OTHER

            If Not File.Exists(Path.Combine(Me._SettingPath, mediaIndividualName)) Then Return enmCheckMedia.OTHER
            infConfigIndividualSeting = Nothing
            If Not Me.GetIndivualInfo(Path.Combine(Me._SettingPath, mediaIndividualName), infConfigIndividualSeting) Then
                Return enmCheckMedia.NG
            End If
            ' Both the version string and the update count must match. For example, version "2"
            ' with count 7 on the media against count 6 in settings gives OTHER.
            If infConfigIndividualSeting.Version = infConfigIndividualMedia.Version And infConfigIndividualSeting.cntUpdate = infConfigIndividualMedia.cntUpdate Then
                Return enmCheckMedia.MINE
            End If

            Return enmCheckMedia.OTHER

        Catch ex As Exception
            Return enmCheckMedia.NG
        End Try
    End Function

    Friend Function CheckChallengcode(ByVal passphrase As String) As Boolean
        Try
            ' Unlike CheckMedia, only the media path is required. A missing common.cfg makes the
            ' reader throw inside GetIndivualFileNameOnMedia, which then returns an empty name and
            ' leaves challencode empty.
            If Me._MediaPath.Trim = "" Then Return False
            If Not Directory.Exists(Me._MediaPath) Then Return False

            Dim configCommonMedia As String
            Dim challencode As String
            Dim mediaIndividualName As String

            configCommonMedia = Path.Combine(Me._MediaPath, "common.cfg")

            challencode = ""
            mediaIndividualName = GetIndivualFileNameOnMedia(configCommonMedia, challencode)

            ' Only the challenge code from field 2 feeds the result; the returned file name plays
            ' no part.
            Return CommonVB.CommonFunc.CheckPassphrase(challencode, passphrase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Common.cfg
    ''' </summary>
    Private Function CheckContent(ByVal IndividualMedia As String, ByVal configCommon As String, ByRef mediaKey As String) As Boolean
        Dim stReader As System.IO.StreamReader = Nothing
        Dim lineRescord As String
        Dim infRecord() As String
        Try
            infRecord = Nothing
            stReader = New StreamReader(configCommon, System.Text.Encoding.UTF8)
            While Not stReader.EndOfStream
                lineRescord = stReader.ReadLine()
                infRecord = Nothing
                ' An empty line makes Substring throw, which lands in the Catch and returns False
                ' even if a later line would have matched.
                If lineRescord.Substring(0, 1) = "F" Then
                    infRecord = lineRescord.Split("|"c)
                    ' A match needs at least six fields and field 4 equal to the individual file
                    ' name. Non-matching "F" lines are cleared, so a search that finds nothing
                    ' ends with infRecord Nothing.
                    If infRecord.Length > 5 AndAlso infRecord(4) = IndividualMedia Then
                        Exit While
                    End If
                    infRecord = Nothing
                End If
            End While

            stReader.Close()
            stReader.Dispose()

            If infRecord Is Nothing OrElse infRecord.Length < 5 Then
                Return False
            End If
            ' In beta mode the key is reported as empty; otherwise it is field 2 of the matching
            ' record.
            If Me._ModeBeta Then
                mediaKey = ""
            Else
                mediaKey = infRecord(2)
            End If

            Return True
        Catch ex As Exception
            ' Close and Dispose above are skipped once an exception is thrown, so disposing here
            ' releases the file handle when reading fails partway.
            If stReader IsNot Nothing Then
                stReader.Dispose()
            End If
            Return False
        End Try
    End Function

    Private Function GetIndivualInfo(ByVal configPath As String, ByRef infConfig As typConfigIndividual) As Boolean
        Dim stReader As System.IO.StreamReader = Nothing
        Dim lineRescord As String
        Dim infRecord() As String

        Try
            infRecord = Nothing
            stReader = New StreamReader(configPath, System.Text.Encoding.UTF8)
            While Not stReader.EndOfStream
                lineRescord = stReader.ReadLine()

                ' Only the first "I" record is used; any later ones are ignored.
                If lineRescord.Substring(0, 1) = "I" Then
                    infRecord = lineRescord.Split("|"c)
                    Exit While
                End If
            End While

            stReader.Close()
            stReader.Dispose()

            If infRecord Is Nothing OrElse infRecord.Length < 5 Then
                Return False
            End If

            infConfig.Version = infRecord(1)
            ' CInt throws on non-numeric text, which the Catch reports as False.
            infConfig.cntUpdate = CInt(infRecord(3))

            Return True
        Catch ex As Exception
            If stReader IsNot Nothing Then
                stReader.Dispose()
            End If
            Return False
        End Try
    End Function

    Private Function GetIndivualFileNameOnMedia(ByVal configPath As String, Optional ByRef challengecode As String = "") As String
        Dim stReader As System.IO.StreamReader = Nothing
        Dim lineRescord As String
        Dim infRecord() As String

        Try
            infRecord = Nothing
            stReader = New StreamReader(configPath, System.Text.Encoding.UTF8)
            While Not stReader.EndOfStream
                lineRescord = stReader.ReadLine()

                ' The first "F" record is taken whatever its content, whereas CheckContent
                ' searches for a record with a matching name.
                If lineRescord.Substring(0, 1) = "F" Then
                    infRecord = lineRescord.Split("|"c)
                    Exit While
                End If
            End While

            stReader.Close()
            stReader.Dispose()

            ' An absent or too-short record returns an empty name and leaves challengecode as the
            ' caller passed it.
            If infRecord Is Nothing OrElse infRecord.Length < 5 Then
                Return ""
            End If

            challengecode = infRecord(2)
            Return infRecord(4)
        Catch ex As Exception
            If stReader IsNot Nothing Then
                stReader.Dispose()
            End If
            Return ""
        End Try
    End Function
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by Dispose(Boolean). No resources are held in fields, so disposing only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に入れます。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
