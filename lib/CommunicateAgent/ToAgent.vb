''' <summary>The UI's end of the UI-to-agent link: sends commands to the agent's server.</summary>
Public Class ToAgent

    ''' <summary>Commands to the agent. The member name is the name on the wire.</summary>
    Public Enum enmSendMsg
        GO      'メディア検出時の応答 (Type1)
        FIN     'エージェント終了 (Type5)
        BAO     '今すぐバックアップ
        WRF     '設定ファイル再読込
    End Enum

    ''' <summary>
    ''' The agent's answer to a restore request. No such request is sent any more, so nothing
    ''' raises it.
    ''' </summary>
    Public Event AnsStartRST(ByVal StrRet As String)

    ''' <summary>
    ''' Sends eMsg with Param and returns whether the agent acknowledged it, within
    ''' CommunicationAgent.LINK_TIMEOUT per step. Every command waits for that acknowledgement,
    ''' so isWait changes nothing.
    ''' </summary>
    Public Function SendMsgToAgent(ByVal eMsg As enmSendMsg, ByVal HostName As String, ByVal Port As Integer,
                                   ByVal Param As String, ByVal isWait As Boolean) As Boolean
        Return CommunicationAgent.SendLinkMessage(HostName, Port, eMsg.ToString, Param)
    End Function

End Class
