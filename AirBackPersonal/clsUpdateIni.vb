' Brings an existing INI file up to the layout of a newer one. Update reads the Version key of the
' INI section from both the source file and the target file, always rewrites the inquiry entry,
' and then applies stepwise changes to the target depending on its starting version. Each step
' writes its keys and then a new Version value, and the first failed write stops the run with
' False. Values are either fixed literals or read from the source file.
Imports System.IO

Public Class clsUpdateIni

    ''' <summary>
    ''' Both fields are set once by the constructor and hold full paths to INI files.
    ''' </summary>
    Private _srcIni As String = ""
    Private _dstIni As String = ""

    ''' <summary>
    ''' INIファイル名を含む、フルパス
    ''' </summary>
    ''' <param name="srcIni">修正元のiniファイル</param>
    ''' <param name="dstIni">修正対象のiniファイル</param>
    Public Sub New(ByVal srcIni As String, ByVal dstIni As String)
        _srcIni = srcIni
        _dstIni = dstIni
    End Sub

    ''' <summary>
    ''' iniファイルについても、バージョンの整合性をとる
    ''' </summary>
    Friend Function Update() As Boolean
        Dim targetIniFile As String
        Dim srcIniFile As String

        Dim srcIniVer As String
        Dim dstIniVer As String

        Dim srcValue As String

        Try
            '存在チェック
            If File.Exists(_srcIni) = False Then
                ' A missing file on either side returns False before anything is written.
                Return False
            End If
            If File.Exists(_dstIni) = False Then
                Return False
            End If
            targetIniFile = _dstIni
            srcIniFile = _srcIni

            srcIniVer = ReadStringFromIni(srcIniFile, "INI", "Version", "").Trim
            dstIniVer = ReadStringFromIni(targetIniFile, "INI", "Version", "").Trim
            ' A missing or blank version in either file leaves the target untouched.
            If srcIniVer = "" Or dstIniVer = "" Then
                Return False
            End If

            ' This write happens before any version comparison, so it applies on every run that
            ' gets this far.
            If WriteToIni(targetIniFile, "DownLoad", "inquiry", """http://contact-site.example/contact.html""") = False Then
                Return False
            End If

            'バージョンが一致していれば URL のみ更新する
            If srcIniVer = dstIniVer Then
                ' With equal versions only the url is rewritten and none of the later steps run.
                If WriteToIni(targetIniFile, "DownLoad", "url", """UGGCF%00JJJ1QNGN2ONPXHC1WC0ek((ncv0""") = False Then
                    Return False
                End If

                Return True
            ElseIf dstIniVer <= "1.0.0" Then
                'verup1.0.1
                srcValue = ReadStringFromIni(srcIniFile, "Download", "manual", "")
                ' Reached only when the versions differ and the target version is "1.0.0" or lower
                ' in string order; the source value is written back wrapped in double quotes.
                If WriteToIni(targetIniFile, "Download", "manual", """" & srcValue & """") = False Then
                    Return False
                End If
                'バージョンの更新
                If WriteToIni(targetIniFile, "INI", "Version", "1.0.1") = False Then
                    Return False
                End If
            End If

            'verup1.0.2
            If dstIniVer < "1.0.2" Then
                'ポート番号を追加
                If WriteToIni(targetIniFile, "TCP/IP", "PortUiToAgent", "60001") = False Then
                    Return False
                End If
                If WriteToIni(targetIniFile, "TCP/IP", "PortAgentToUi", "60002") = False Then
                    Return False
                End If
                If WriteToIni(targetIniFile, "TCP/IP", "PortAgentToAR", "60003") = False Then
                    Return False
                End If
                'ログの出力レベル
                If WriteToIni(targetIniFile, "Logging", "Level", "2") = False Then
                    Return False
                End If
                'バージョンの更新
                If WriteToIni(targetIniFile, "INI", "Version", "1.0.2") = False Then
                    Return False
                End If
            End If

            '2010/4/6 verup1.0.4 URL入れ替え
            If dstIniVer < "1.0.3" Then
                If WriteToIni(targetIniFile, "DownLoad", "url", """UGGCF%00JJJ1QNGN2ONPXHC1WC0ek((ncv0""") = False Then
                    Return False
                End If
                If WriteToIni(targetIniFile, "INI", "Version", "1.0.3") = False Then
                    Return False
                End If
            End If

            'verup1.0.5 内容は常に更新
            If dstIniVer < "1.0.4" Then
                srcValue = ReadStringFromIni(srcIniFile, "Download", "inquiry", "")
                If WriteToIni(targetIniFile, "Download", "inquiry", """" & srcValue & """") = False Then
                    Return False
                End If
                srcValue = ReadStringFromIni(srcIniFile, "Download", "manual", "")
                If WriteToIni(targetIniFile, "Download", "manual", """" & srcValue & """") = False Then
                    Return False
                End If

                If WriteToIni(targetIniFile, "INI", "Version", "1.0.4") = False Then
                    Return False
                End If
            End If

            'verup1.0.6 内容は常に更新
            If dstIniVer < "1.0.5" Then
                ' The source's Timeout value is copied as it is, without quotes; 5000 is written
                ' when the source has none.
                srcValue = ReadStringFromIni(srcIniFile, "Network", "Timeout", "5000")
                If WriteToIni(targetIniFile, "Network", "Timeout", srcValue) = False Then
                    Return False
                End If

                If WriteToIni(targetIniFile, "INI", "Version", "1.0.5") = False Then
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            ' Exceptions are shown to the user and reported as False rather than passed on.
            Windows.Forms.MessageBox.Show(ex.Message, "AirBack エラー [M0201]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
