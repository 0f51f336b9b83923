Imports System.Net.Sockets

''' <summary>
''' The UI's end of the agent-to-UI link: a server the agent connects to. Each message raises the
''' event of the same name on the listener thread; the handlers marshal to the UI thread themselves.
''' </summary>
Public Class FromAgent

    Public Event KickErrorOccur(ByVal ErrorContent As String)
    Public Event KickReadyRestre()
    Public Event KickFindMedia(ByVal LetterKindOwner As String)
    Public Event KickExecuteMedia(ByVal LetterKindOwner As String)

    ''' <summary>
    ''' Starts listening on HostName:Port in the background and returns at once. Returns False,
    ''' with nothing listening, when the port can't be opened (e.g. it is already in use).
    ''' </summary>
    Public Function StartServer(ByVal HostName As String, ByVal Port As Integer) As Boolean
        Try
            CommunicationAgent.StartLinkListener(HostName, Port, AddressOf OnKick)
            Return True
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Private Sub OnKick(ByVal MsgName As String, ByVal Param As String)
        Dim eKick As CommunicationAgent.enmKickMsg
        If Not [Enum].TryParse(MsgName, eKick) Then Return
        Select Case eKick
            Case CommunicationAgent.enmKickMsg.KickErrorOccur
                RaiseEvent KickErrorOccur(Param)
            Case CommunicationAgent.enmKickMsg.KickReadyRestre
                RaiseEvent KickReadyRestre()
            Case CommunicationAgent.enmKickMsg.KickFindMedia
                RaiseEvent KickFindMedia(Param)
            Case CommunicationAgent.enmKickMsg.KickExecuteMedia
                RaiseEvent KickExecuteMedia(Param)
        End Select
    End Sub

End Class
