' Stand-in for the maker's support / licence web server that AirBackSupport (clsWebAPI, called by
' userControlSupport) talks to; the real service cannot be had. It listens on 127.0.0.1 only:
'   POST /license   licence registration and activation: always refused
'   POST /support   support-data upload (multipart, file field "supportFile"): the file is stored
'                   as upload/<number><extension>, the number being the first 12 hex digits of the
'                   SHA-1 of its bytes, and answered in the line format SendSupportFile reads
'   GET  /          "OK" (the connection check)
'   other paths     served as they are from the data folder: /info = data/info (the notices),
'                   /update = data/update (the update answer), /files/x = data/files/x
' Usage: mono SupportServer.exe [port (8080)] [folder (SupportServer beside the exe)]
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading

Module Program
    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8080)
        Dim folder As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportServer"))
        Dim server As New Server(port, folder)
        server.Start()
        Console.WriteLine("SupportServer: http://127.0.0.1:" & port & "/ folder " & folder)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module

Public Class Server
    Private ReadOnly _listener As New HttpListener
    Private ReadOnly _folder As String

    Public Sub New(ByVal port As Integer, ByVal folder As String)
        _folder = folder
        _listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        Directory.CreateDirectory(Path.Combine(_folder, "data"))
        Directory.CreateDirectory(Path.Combine(_folder, "upload"))
        _listener.Start()
        Dim worker As New Thread(AddressOf Listen)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    Private Sub Listen()
        Do While _listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = _listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
                ctx.Response.StatusCode = 500
            Finally
                ctx.Response.Close()
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim body() As Byte
        Using ms As New MemoryStream
            ctx.Request.InputStream.CopyTo(ms)
            body = ms.ToArray()
        End Using
        Dim reply() As Byte
        Select Case ctx.Request.Url.AbsolutePath.ToLowerInvariant()
            Case "/license"
                reply = Encoding.UTF8.GetBytes("{""apiResult"":""true"",""authResult"":""false"",""result"":""NG"",""message"":""このライセンスキーは登録できません。""}")
            Case "/support"
                reply = Encoding.UTF8.GetBytes(StoreUpload(ctx.Request.ContentType, body))
            Case "/"
                reply = Encoding.UTF8.GetBytes("OK")
            Case Else
                Dim dataFile As String = Path.Combine(_folder, "data", ctx.Request.Url.AbsolutePath.TrimStart("/"c))
                If Not File.Exists(dataFile) Then
                    ctx.Response.StatusCode = 404
                    Return
                End If
                reply = File.ReadAllBytes(dataFile)
        End Select
        ctx.Response.ContentLength64 = reply.Length
        ctx.Response.OutputStream.Write(reply, 0, reply.Length)
    End Sub

    ''' <summary>
    ''' Stores the "supportFile" part and returns the reply, one key a line.
    ''' </summary>
    Private Function StoreUpload(ByVal contentType As String, ByVal body() As Byte) As String
        ' As Latin-1 text every character stands for one byte, so the indexes hold for the bytes.
        Dim text As String = Encoding.GetEncoding(28591).GetString(body)
        Dim boundary As String = contentType.Substring(contentType.IndexOf("boundary=") + 9)
        Dim part As Integer = text.IndexOf("name=""supportFile""; filename=""")
        If part < 0 Then Throw New InvalidDataException("no supportFile part")
        Dim nameStart As Integer = part + "name=""supportFile""; filename=""".Length
        Dim fileName As String = text.Substring(nameStart, text.IndexOf("""", nameStart) - nameStart)
        Dim start As Integer = text.IndexOf(vbCrLf & vbCrLf, part) + 4
        Dim finish As Integer = text.IndexOf(vbCrLf & "--" & boundary & "--", start)
        If finish < 0 Then Throw New InvalidDataException("no closing boundary")
        Dim data(finish - start - 1) As Byte
        Array.Copy(body, start, data, 0, data.Length)
        Dim number As String
        Using sha As SHA1 = SHA1.Create()
            number = BitConverter.ToString(sha.ComputeHash(data)).Replace("-", "").Substring(0, 12).ToLowerInvariant()
        End Using
        File.WriteAllBytes(Path.Combine(_folder, "upload", number & Path.GetExtension(fileName)), data)
        Return "{" & vbCrLf & """apiResult"":true," & vbCrLf & """authResult"":true," & vbCrLf & """result"":""OK""," & vbCrLf & """supportNo"":""" & number & """" & vbCrLf & "}" & vbCrLf
    End Function
End Class
