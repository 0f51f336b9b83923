Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' The wire format of the link between the tray UI and the backup agent, used by both ends.
''' One TCP connection carries one message: the sender writes "NAME&lt;TAB&gt;PARAM" in UTF-8 and
''' closes its sending half, the receiver answers "OK" and closes. The UI sends the names of
''' ToAgent.enmSendMsg to the agent (PortUiToAgent), the agent sends the names of enmKickMsg
''' to the UI (PortAgentToUi).
''' </summary>
Public Class CommunicationAgent

    ''' <summary>Messages from the agent to the UI. The member name is the name on the wire.</summary>
    Public Enum enmKickMsg
        KickErrorOccur
        KickReadyRestre
        KickFindMedia
        KickExecuteMedia
    End Enum

    Public Const LINK_TIMEOUT As Integer = 3000     '接続・応答待ち(ms)
    Public Const LINK_ACK As String = "OK"          '受信確認
    Private Shared ReadOnly _LinkEncoding As New UTF8Encoding(False)

    ''' <summary>Agent side: sends one message to the UI. True when the UI acknowledged it.</summary>
    Public Shared Function SendKick(ByVal eKick As enmKickMsg, ByVal HostName As String, ByVal Port As Integer, ByVal Param As String) As Boolean
        Return SendLinkMessage(HostName, Port, eKick.ToString, Param)
    End Function

    ''' <summary>
    ''' Sends one message and waits for the acknowledgement, each step within LINK_TIMEOUT.
    ''' True when it was acknowledged, False when nothing answered or the link broke.
    ''' </summary>
    Public Shared Function SendLinkMessage(ByVal HostName As String, ByVal Port As Integer, ByVal MsgName As String, ByVal Param As String) As Boolean
        Try
            Dim address As IPAddress = GetLinkAddress(HostName)
            Using client As New TcpClient(address.AddressFamily)
                If Not client.ConnectAsync(address, Port).Wait(LINK_TIMEOUT) Then Return False
                Dim stream As NetworkStream = client.GetStream
                stream.ReadTimeout = LINK_TIMEOUT
                stream.WriteTimeout = LINK_TIMEOUT
                Dim data() As Byte = _LinkEncoding.GetBytes(MsgName & vbTab & Param)
                stream.Write(data, 0, data.Length)
                client.Client.Shutdown(SocketShutdown.Send)
                Return ReadLinkText(stream) = LINK_ACK
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens HostName:Port (throws when it can't, e.g. when the port is in use) and returns at once.
    ''' A background thread acknowledges each message and then hands its name and parameter to
    ''' OnMessage, one message at a time in the order they arrive. Stop the returned listener to end it.
    ''' </summary>
    Public Shared Function StartLinkListener(ByVal HostName As String, ByVal Port As Integer, ByVal OnMessage As Action(Of String, String)) As TcpListener
        Dim listener As New TcpListener(GetLinkAddress(HostName), Port)
        listener.Start()
        Dim worker As New Thread(Sub() ListenLink(listener, OnMessage))
        worker.IsBackground = True
        worker.Name = "CommunicateAgent:" & Port
        worker.Start()
        Return listener
    End Function

    Private Shared Sub ListenLink(ByVal listener As TcpListener, ByVal OnMessage As Action(Of String, String))
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Exit Do     'リスナー停止
            End Try

            Dim message As String
            Try
                Using client
                    Dim stream As NetworkStream = client.GetStream
                    stream.ReadTimeout = LINK_TIMEOUT
                    stream.WriteTimeout = LINK_TIMEOUT
                    message = ReadLinkText(stream)
                    Dim ack() As Byte = _LinkEncoding.GetBytes(LINK_ACK)
                    stream.Write(ack, 0, ack.Length)
                End Using
            Catch ex As Exception
                Continue Do     '途切れたメッセージは確認せずに捨てる
            End Try

            Dim parts() As String = message.Split(New Char() {ControlChars.Tab}, 2)
            Try
                OnMessage(parts(0), If(parts.Length > 1, parts(1), ""))
            Catch ex As Exception
                ' The receiver's own faults must not end the listener.
            End Try
        Loop
    End Sub

    Private Shared Function ReadLinkText(ByVal stream As Stream) As String
        Using buffer As New MemoryStream
            stream.CopyTo(buffer)
            Return _LinkEncoding.GetString(buffer.ToArray)
        End Using
    End Function

    ''' <summary>Both ends use the same address for HostName: its first IPv4 address, if it has one.</summary>
    Private Shared Function GetLinkAddress(ByVal HostName As String) As IPAddress
        Dim addresses() As IPAddress = Dns.GetHostAddresses(HostName)
        For Each address As IPAddress In addresses
            If address.AddressFamily = AddressFamily.InterNetwork Then Return address
        Next
        Return addresses(0)
    End Function

End Class
