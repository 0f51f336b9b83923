Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports CommunicateAgent
Imports Xunit

''' <summary>
''' Each test opens real loopback sockets. The agent side listens through StartLinkListener and the
''' UI side through FromAgent.StartServer, and ToAgent.SendMsgToAgent or SendKick sends to them.
''' Handlers run off the test thread, so each result goes through a BlockingCollection that the test
''' reads with TryTake and a 5000 ms limit.
''' </summary>
Public Class CommunicateAgentTests

  ''' <summary>
  ''' Binding to port 0 makes the system pick an unused port, which is read and then released. It is
  ''' free only at that moment, so each test calls this right before the port is used.
  ''' </summary>
  Friend Shared Function FreePort() As Integer
    Dim probe As New TcpListener(IPAddress.Loopback, 0)
    probe.Start()
    FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
    probe.Stop()
  End Function

  <Fact> Public Sub CommandReachesAgentListenerWithParameter()
    Dim port As Integer = FreePort()
    Dim received As New BlockingCollection(Of String)
    ' The listener hands over the command name and its parameter, and the handler joins them with
    ' a pipe so one string carries both: WRF with 0003 becomes "WRF|0003".
    Dim agent As TcpListener = CommunicationAgent.StartLinkListener("localhost", port, Sub(name, param) received.Add(name & "|" & param))
    Try
      Assert.True(New ToAgent().SendMsgToAgent(ToAgent.enmSendMsg.WRF, "localhost", port, "0003", False))
      Dim got As String = Nothing
      ' TryTake waits up to 5000 ms for the listener thread to add the item, so False means
      ' nothing arrived in time.
      Assert.True(received.TryTake(got, 5000))
      Assert.Equal("WRF|0003", got)
    Finally
      agent.Stop()
    End Try
  End Sub

  <Fact> Public Sub CommandWithNobodyListeningFailsWithinTimeout()
    Dim watch As Stopwatch = Stopwatch.StartNew()
    ' The fresh port has no listener, so the send has to come back False instead of throwing.
    Assert.False(New ToAgent().SendMsgToAgent(ToAgent.enmSendMsg.BAO, "localhost", FreePort(), "", False))
    ' The elapsed time must stay below LINK_TIMEOUT plus 2000 ms of slack. This shows the failed
    ' send gives up near its own timeout rather than hanging.
    Assert.True(watch.ElapsedMilliseconds < CommunicationAgent.LINK_TIMEOUT + 2000)
  End Sub

  <Fact> Public Sub ErrorFromAgentRaisesKickErrorOccurWithPayload()
    Dim port As Integer = FreePort()
    Dim received As New BlockingCollection(Of String)
    Dim ui As New FromAgent()
    AddHandler ui.KickErrorOccur, Sub(content) received.Add(content)
    Assert.True(ui.StartServer("localhost", port))
    ' The payload keeps its pipes and Japanese text, and the handler must receive it unchanged as
    ' one string.
    Assert.True(CommunicationAgent.SendKick(CommunicationAgent.enmKickMsg.KickErrorOccur, "localhost", port, "-1|5|書込みできません"))
    Dim got As String = Nothing
    Assert.True(received.TryTake(got, 5000))
    Assert.Equal("-1|5|書込みできません", got)
  End Sub

  <Fact> Public Sub ServerOnBusyPortReportsFalseInsteadOfThrowing()
    ' Another listener already holds the port, so StartServer's bind on the same port cannot
    ' succeed.
    Dim busy As New TcpListener(IPAddress.Loopback, 0)
    busy.Start()
    Try
      Assert.False(New FromAgent().StartServer("localhost", CType(busy.LocalEndpoint, IPEndPoint).Port))
    Finally
      busy.Stop()
    End Try
  End Sub

  <Fact> Public Sub ExecuteMediaThenFindMediaArriveInOrder()
    Dim port As Integer = FreePort()
    Dim received As New BlockingCollection(Of String)
    Dim ui As New FromAgent()
    AddHandler ui.KickExecuteMedia, Sub(code) received.Add("Execute " & code)
    AddHandler ui.KickFindMedia, Sub(code) received.Add("Find " & code)
    Assert.True(ui.StartServer("localhost", port))
    Assert.True(CommunicationAgent.SendKick(CommunicationAgent.enmKickMsg.KickExecuteMedia, "localhost", port, "E21F"))
    ' An empty parameter still raises KickFindMedia, with an empty code, which is why the expected
    ' text is "Find " with a trailing space.
    Assert.True(CommunicationAgent.SendKick(CommunicationAgent.enmKickMsg.KickFindMedia, "localhost", port, ""))
    Dim first As String = Nothing, second As String = Nothing
    ' The collection hands items out in the order the handlers added them, so the two takes check
    ' that the kicks arrived in send order.
    Assert.True(received.TryTake(first, 5000))
    Assert.True(received.TryTake(second, 5000))
    Assert.Equal("Execute E21F", first)
    Assert.Equal("Find ", second)
  End Sub

End Class
