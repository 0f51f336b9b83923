' Handles the HTTP side of the support tool. It uploads a support file as multipart/form-data and
' scans the reply for result flags and a support number. It posts form-encoded fields and turns
' the flat JSON reply into a Hashtable. It downloads a file either directly or through a proxy,
' and fetches address parts for a postal code. The upload, post and download paths set the
' process-wide ServicePointManager certificate callback before sending, so that setting also
' applies to every later request in the process. Failures are logged through WriteLogForSupport
' and reported as a False return plus errmsg instead of being thrown, and replies are parsed by
' splitting on lines, commas and colons rather than with a JSON parser.
Imports System.Net
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Public Class clsWebAPI
    Private _apiUrl As String = ""
    ''' <summary>
    ''' Holds the progress dialog during a proxied download so the Finally block in DownLoadFile2
    ''' can close it whether the download succeeds or throws.
    ''' </summary>
    Private _pd As ProgressDialog = Nothing

    Public Sub New(ByVal apiUrl As String)
        _apiUrl = apiUrl
    End Sub

    ''' <summary>
    ''' Writes one form-data part per sendTable entry, then a part named supportFile holding the raw
    ''' file bytes, and passes the reply to CheckResultOfSendData. That method sets apiResult,
    ''' authResult, abaResult and supportNo through ByRef. A flag only changes if a matching reply
    ''' line appears, so otherwise the caller keeps the values it passed in.
    ''' </summary>
    Public Function SendSupportFile(ByVal RequestHeader As String, ByVal URL As String, ByVal sndFile As String, ByVal sendTable As Hashtable, ByRef resTable As Hashtable, ByRef apiResult As Boolean, ByRef authResult As Boolean, ByRef abaResult As Boolean, ByRef supportNo As String, Optional ByRef errmsg As String = "") As Boolean
        Try
            ServicePointManager.ServerCertificateValidationCallback = AddressOf OnRemoteCertificateValidationCallback
            ' サポート情報作成の場合

            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")

            ' 一意なバウンドリー・ストリング設定
            Dim bfString As String = Environment.TickCount.ToString()

            ' リクエストオブジェクト作成
            Dim req As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)

            req.UserAgent = RequestHeader
            req.Method = "POST"
            req.ContentType = "multipart/form-data; boundary=" + bfString
            ' 5 * 60 * 1000 = 300000 ms, so the request gives up after five minutes.
            req.Timeout = 5 * 60 * 1000

            ' ヘッダー文字列を作成する
            Dim resHeader As String = ""
            Dim sendHeaderAll As String = ""

            For Each key As String In sendTable.Keys
                ' Each entry adds its Content-Disposition header, a blank line, the value and then
                ' the delimiter that opens the next part. For example, key id with value 7 adds
                ' the name="id" header, CRLF CRLF, 7, CRLF, then --boundary CRLF. The accumulated
                ' text therefore always ends ready for the file part.
                sendHeaderAll = sendHeaderAll & "Content-Disposition: form-data; name=""" & key & """" & Constants.vbCrLf & Constants.vbCrLf & sendTable(key).ToString & Constants.vbCrLf & "--" & bfString & Constants.vbCrLf

            Next

            ' With an empty sendTable the method returns False before the file is opened or
            ' anything is sent, and errmsg is left unchanged.
            If sendHeaderAll = "" Then
                Return False
            End If
            ' The leading delimiter opens the first field part. The file part's headers end with a
            ' blank line so the raw file bytes can follow directly.
            resHeader = "--" & bfString & Constants.vbCrLf & sendHeaderAll _
            & "Content-Disposition: form-data; name=""supportFile""; filename=""" & Path.GetFileName(sndFile) & """" & Constants.vbCrLf & "Content-Type: application/octet-stream" & Constants.vbCrLf & "Content-Transfer-Encoding: binary" & Constants.vbCrLf & Constants.vbCrLf

            Dim headBytes() As Byte = enc.GetBytes(resHeader)


            ' The CRLF before the closing delimiter separates it from the last file byte.
            resHeader = Constants.vbCrLf + "--" + bfString + "--" + Constants.vbCrLf
            Dim footerBytes() As Byte = enc.GetBytes(resHeader)

            Dim fs As New FileStream(sndFile, FileMode.Open, FileAccess.Read)
            Dim reqStream As Stream = Nothing
            Try
                ' ContentLength must equal exactly the bytes written: UTF-8 header bytes, plus
                ' file length, plus footer bytes. Counting encoded bytes rather than characters
                ' keeps non-ASCII field values and file names correct.
                req.ContentLength = headBytes.Length + footerBytes.Length + fs.Length
                reqStream = req.GetRequestStream()

                ' バウンドリーヘッダー書き込み
                reqStream.Write(headBytes, 0, headBytes.Length)

                ' ファイル書き込み
                Dim filedata(4095) As Byte
                Dim readSize As Integer = 0
                ' Copies the file in 4096-byte chunks, writing only readSize bytes each time. A
                ' 10000-byte file is written as 4096, 4096 and 1808 bytes. Read returns 0 only at
                ' end of file, which ends the loop.
                Do While True
                    readSize = fs.Read(filedata, 0, filedata.Length)

                    If readSize = 0 Then
                        Exit Do
                    End If
                    reqStream.Write(filedata, 0, readSize)

                Loop
            Finally
                ' The file is closed even if writing to the request stream fails; the exception
                ' then reaches the outer Catch.
                fs.Close()
            End Try

            ' フッター書き込み
            reqStream.Write(footerBytes, 0, footerBytes.Length)
            ' Closing the request stream completes the upload, so GetResponse must come after it.
            reqStream.Close()

            '
            ' レスポンス処理
            '
            Dim res As HttpWebResponse = DirectCast(req.GetResponse(), HttpWebResponse)
            Dim resStream As Stream = res.GetResponseStream()
            Dim sr As New StreamReader(resStream, enc)
            Try
                ' The Finally block closes the reader and the response even when parsing throws.
                CheckResultOfSendData(sr, apiResult, authResult, abaResult, supportNo)
            Finally
                sr.Close()
                res.Close()
            End Try
            Return True
        Catch ex As Exception
            ' Any failure is logged with the method name, and its message is copied to errmsg for
            ' the caller.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the reply line by line. Each line is trimmed, lowercased, and stripped of commas and
    ''' double quotes, then tested by prefix. A JSON line such as "apiResult":true, becomes
    ''' apiresult:true, and the text after the first colon is converted with CBool. Because of this,
    ''' supportNo comes back lowercased, and anything after a second colon is dropped.
    ''' </summary>
    Private Sub CheckResultOfSendData(ByVal sr As StreamReader, ByRef apiResult As Boolean, ByRef authResult As Boolean, ByRef abaResult As Boolean, ByRef supportNo As String)
        Try
            Dim str As String = ""
            Dim tmpStr() As String = Nothing
            Do While sr.EndOfStream = False
                str = sr.ReadLine
                str = str.Trim.ToLower
                str = str.Replace(",", "")
                str = str.Replace("""", "")
                If str.StartsWith("apiresult") = True Then
                    tmpStr = str.Split(":")
                    If tmpStr.Length > 1 Then apiResult = CBool(tmpStr(1))
                End If
                If str.StartsWith("authresult") = True Then
                    tmpStr = str.Split(":")
                    If tmpStr.Length > 1 Then authResult = CBool(tmpStr(1))
                End If
                ' The apiresult line does not start with result, so only a line beginning with
                ' result reaches this branch. The value ok gives True, and any other value gives
                ' False.
                If str.StartsWith("result") = True Then
                    tmpStr = str.Split(":")
                    If tmpStr.Length > 1 Then
                        If tmpStr(1) = "ok" Then
                            abaResult = True
                        Else
                            abaResult = False
                        End If
                    End If
                End If
                If str.StartsWith("supportno") = True Then
                    tmpStr = str.Split(":")
                    If tmpStr.Length > 1 Then supportNo = tmpStr(1)
                End If
            Loop

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            ' Rethrows with the method name prefixed, so SendSupportFile's errmsg begins with
            ' CheckResultOfSendData:.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Sends sendTable as an application/x-www-form-urlencoded body and replaces resTable with the
    ''' parsed reply. The proxy parameters are ByRef because this method may overwrite or clear
    ''' them.
    ''' </summary>
    Public Function PostData(ByVal RequestHeader As String, ByVal URL As String, ByVal sendTable As Hashtable, ByRef resTable As Hashtable, ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean, Optional ByRef errmsg As String = "") As Boolean
        Try
            '
            ' 送信POSTデータ作成
            '
            Dim dataString As String = "", resString As String
            ServicePointManager.ServerCertificateValidationCallback = AddressOf OnRemoteCertificateValidationCallback
            For Each key As String In sendTable.Keys
                dataString += String.Format("{0}={1}" + "&", key, sendTable(key))
            Next
            ' Drops the trailing ampersand, so a=1&b=2& becomes a=1&b=2. With an empty sendTable,
            ' Substring gets length -1 and throws, so the method returns False.
            dataString = dataString.Substring(0, dataString.Length - 1)
            Dim postbytes As Byte() = System.Text.Encoding.UTF8.GetBytes(dataString)

            '
            ' webリクエスト作成処理、セット
            '
            Dim req As HttpWebRequest
            req = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            Dim ieProxyString As String = ""
            ' The proxy address comes from IsUseProxyFromIE and is written back to proxyHost, so
            ' the caller sees the address actually used; the caller's user and password are
            ' attached as credentials.
            If isUseIESetting = True Then
                IsUseProxyFromIE(ieProxyString)
                proxyHost = ieProxyString
                Dim proxy As WebProxy = New WebProxy(proxyHost)
                proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                req.Proxy = proxy
            Else
                If proxyHost <> "" Then
                    Dim proxy As WebProxy = New WebProxy(proxyHost)
                    proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                    req.Proxy = proxy
                Else
                    ' With no proxy host the request goes direct, and every ByRef proxy setting is
                    ' reset so the caller's stored values are cleared.
                    req.Proxy = Nothing
                    proxyUser = ""
                    proxyPass = ""
                    proxyHost = ""
                    isUseIESetting = False
                End If
            End If
            req.UserAgent = RequestHeader
            req.Method = "POST"
            req.ContentType = "application/x-www-form-urlencoded"
            req.ContentLength = postbytes.Length
            ' 6 * 60 * 1000 = 360000 ms, six minutes.
            req.Timeout = 6 * 60 * 1000

            Dim st As Stream = Nothing
            Dim res As WebResponse = Nothing

            ' Connection and response failures return False with errmsg set but are not logged,
            ' unlike failures caught by the outer handler.
            Try
                st = req.GetRequestStream()
            Catch ex As Exception
                errmsg = ex.Message
                Return False
            End Try
            st.Write(postbytes, 0, postbytes.Length)
            st.Close()
            '
            ' レスポンス処理
            '
            Try
                res = req.GetResponse()
            Catch ex As Exception
                errmsg = ex.Message
                Return False
            End Try

            Dim resStream As Stream = res.GetResponseStream()
            Dim sr As New StreamReader(resStream, System.Text.Encoding.UTF8)
            resString = sr.ReadToEnd()
            sr.Close()
            resStream.Close()
            ' ConvertToJsonHashTable returns Nothing when parsing fails, and this method still
            ' returns True, so callers may receive a Nothing resTable.
            resTable = ConvertToJsonHashTable(resString)
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try
    End Function
    Private Function OnRemoteCertificateValidationCallback( _
          ByVal sender As System.Object, _
          ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, _
          ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, _
          ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors _
        ) As Boolean

        ' Accepts the server certificate only when no SSL policy error was reported.
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function
    '=================================================================
    ' 概要：ファイルダウンロード用関数
    ' 引数：　DURL： ダウンロード元URL: String
    '         Savefilename：　保存ファイル名: String 
    ' 戻り：　True/False
    '==================================================================
    Friend Function DownLoadFile2(ByVal DURL As String, _
            ByVal Savefilename As String, ByVal proxyUser As String, _
            ByVal proxyPass As String, ByVal proxyHost As String, _
            ByVal isUseIESetting As Boolean, Optional ByRef errmsg As String = "") As Boolean

        Try


            ' Deletes any existing target file first, so a failed download leaves no stale copy at
            ' that path.
            If System.IO.File.Exists(Savefilename) = True Then
                System.IO.File.Delete(Savefilename)
            End If
            If proxyHost = "" Then
                ServicePointManager.ServerCertificateValidationCallback = AddressOf OnRemoteCertificateValidationCallback
                ' Without a proxy, VB's built-in download shows its own progress UI, times out
                ' after 10000 ms, overwrites the file, and throws on cancel.
                ' No progress window (showUI False): Mono's VB runtime fails while building it.
                My.Computer.Network.DownloadFile(DURL, Savefilename, "", "", False, 10000, True, UICancelOption.ThrowException)
            Else
                ' A proxy must be given as host:port. For example, host:8080 gives words(0) host
                ' and port 8080. Text without a colon returns False without setting errmsg, and a
                ' non-numeric port makes CInt throw, which the outer Catch handles.
                Dim words() As String = Split(proxyHost, ":", , CompareMethod.Binary)
                If words Is Nothing OrElse words.Length < 2 Then
                    Return False
                Else
                    Dim ieProxyString As String = ""
                    Dim myWebClient As New WebClient()
                    Dim proxy As New WebProxy(words(0), CInt(words(1)))
                    ' With the IE setting, the parsed host and port only serve as a format check;
                    ' the proxy actually used is rebuilt from the address returned by
                    ' IsUseProxyFromIE.
                    If isUseIESetting = True Then
                        IsUseProxyFromIE(ieProxyString)
                        proxyHost = ieProxyString
                        proxy = New WebProxy(proxyHost)
                        proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                    Else
                        ' proxyHost is non-empty on this path, so this branch always rebuilds the
                        ' proxy with credentials.
                        If proxyHost <> "" Then
                            proxy = New WebProxy(words(0), CInt(words(1)))
                            proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                        End If
                    End If
                    ServicePointManager.ServerCertificateValidationCallback = AddressOf OnRemoteCertificateValidationCallback
                    myWebClient.Proxy = proxy
                    ' The dialog loops as a busy indicator while the blocking DownloadFile call
                    ' runs. Its message shows the source URL with a fixed prefix removed, followed
                    ' by the target path.
                    _pd = New ProgressDialog()
                    Try
                        _pd.Title = "ダウンロード進捗状況"
                        _pd.SetLoop = True
                        _pd.Show()
                        _pd.TopMost = True
                        _pd.Message = DURL.Replace("https://download.example", "") & " を" & vbCrLf & Savefilename & vbCrLf & "にダウンロードしています。"
                        myWebClient.DownloadFile(DURL, Savefilename)
                    Finally
                        If Not _pd Is Nothing Then
                            _pd.Close()
                        End If
                    End Try
                End If
            End If
            Return True

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Downloads the JSON for zipCode and scans it line by line, taking the prefecture, city and
    ''' town values through FindData. Scanning stops at the first line containing yomi, so later
    ''' lines cannot overwrite the values. IndexOf &gt; 0 needs the key after the first character,
    ''' which a quoted JSON key satisfies. An output stays unchanged if no line matches it.
    ''' </summary>
    Public Function GetInfoAddressFromRicoLab(ByVal zipCode As String, ByRef prefName As String, ByRef cityName As String, ByRef houseNumber As String, Optional ByRef errmsg As String = "") As Boolean
        Try
            Dim myWebClient As New WebClient()
            Dim encode As Encoding = Encoding.UTF8
            Dim htmlData() As Byte = myWebClient.DownloadData("http://zip.ricollab.jp/" & zipCode & ".json")

            Dim htmlText As String = encode.GetString(htmlData)
            Dim tmpStrList() As String = htmlText.Split(ControlChars.Lf)

            For Each str As String In tmpStrList
                If str.Trim.IndexOf("yomi") > 0 Then
                    Exit For
                End If
                If str.Trim.IndexOf("prefecture") > 0 Then
                    prefName = FindData(str, "prefecture")
                End If
                If str.Trim.IndexOf("city") > 0 Then
                    cityName = FindData(str, "city")
                End If
                If str.Trim.IndexOf("town") > 0 Then
                    houseNumber = FindData(str, "town")
                End If
            Next

            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the text between the first two double quotes that follow the first colon, using
    ''' 1-based InStr positions. For "city":"Abc", the colon is at 7 and the quotes are at 8 and 12.
    ''' The 1-based position of the opening quote, 8, is the 0-based index of A, so Substring(8, 3)
    ''' gives Abc. A missing colon or quote returns an empty string.
    ''' </summary>
    Private Function FindData(ByVal search As String, ByVal key As String) As String
        Try
            If search.Length = 0 Then Return ""
            'キーワード中の前後の空白を削除
            search = search.Trim()

            Dim keyIndex As Integer = InStr(search, ":")

            If keyIndex = 0 Then Return ""

            Dim startIndex As Integer = InStr(keyIndex + 1, search, """")

            If startIndex = 0 Then Return ""
            Dim lastIndex As Integer = InStr(startIndex + 1, search, """")

            If lastIndex = 0 Then Return ""
            Return search.Substring(startIndex, lastIndex - startIndex - 1)

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return ""
        End Try

    End Function
    Private Function ConvertToJsonHashTable(ByVal json As String) As Hashtable
        Try
            Dim trimJsonString As String = RemoveTopTail1Byte(json.Trim)
            trimJsonString = trimJsonString.Replace(Constants.vbLf, "")
            Dim jsonValueString() As String = trimJsonString.Split((",").ToCharArray)


            Dim resTable As New Hashtable()
            Dim currentString As String
            Dim keyString As String
            Dim valueString As String
            Dim index As Integer
            For Each currentString In jsonValueString
                index = currentString.IndexOf(":")
                keyString = currentString.Substring(0, index)
                valueString = currentString.Substring(index + 1, currentString.Length - index - 1)

                resTable.Add(RemoveUniCodeESC(RemoveTopTail1Byte(keyString)), RemoveUniCodeESC(RemoveTopTail1Byte(valueString)))
            Next
            Return resTable
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Removes the first and last character. For a string shorter than two characters, the second
    ''' Remove throws, so the result is an empty string.
    ''' </summary>
    Private Function RemoveTopTail1Byte(ByVal str As String) As String
        Try
            str = str.Remove(0, 1)
            str = str.Remove(str.Length - 1, 1)
            Return str
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return ""
        End Try
    End Function
    Private Function RemoveUniCodeESC(ByVal strTemp As String) As String
        Try
            Dim strResult As String = ""
            Dim iloop As Integer
            Dim hexDigits As Integer = 4
            Dim nowUnicode As Boolean = False
            For iloop = 0 To strTemp.Length - 1
                If nowUnicode = False And strTemp.Substring(iloop, 1) = "\" Then
                    iloop = iloop + 1
                    If strTemp.Substring(iloop, 1) = "u" Then
                        iloop = iloop + 1
                        nowUnicode = True
                    Else
                        ' Steps back so the backslash itself is copied by the Else branch below,
                        ' and the following character is handled on the next pass.
                        iloop = iloop - 1
                        nowUnicode = False
                    End If
                End If

                If nowUnicode = True Then
                    strResult = strResult & ChrW(CInt("&H" & strTemp.Substring(iloop, hexDigits)))
                    ' Adds three, because the loop's own increment supplies the fourth step past
                    ' the hex digits.
                    iloop = iloop + (hexDigits - 1)
                    nowUnicode = False
                Else
                    strResult = strResult & strTemp.Substring(iloop, 1)
                End If
            Next
            Return strResult
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return ""
        End Try

    End Function
End Class
