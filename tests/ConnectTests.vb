Imports Xunit

Public Class ConnectTests
    <Fact>
    Public Sub ConnectOpenRefusesABadHostNameAndABadPort()
        Dim connector As Object = StandIn.NewConnector()
        connector.ShowDialog = False
        ' Each host is malformed in its own way: a character a host name can't hold, port 0, a
        ' port that is not a number, and a port above 65535. No server runs in this test, so the
        ' 1002 has to come from checking the string before any connection is tried.
        For Each host In {"bad*host", "127.0.0.1:0", "127.0.0.1:port", "127.0.0.1:65536"}
            Assert.False(connector.ConnectOpen(host, "alice", "DEMO", "pw"))
            Assert.Equal(1002, connector.GetLastError())
        Next
    End Sub

    <Fact>
    Public Sub ConnectOpenConnectsWithAndWithoutTheConnectingDialog()
        Using server As New StandIn()
            Dim connector As Object = StandIn.NewConnector()
            ' The first connect keeps ShowDialog as a new connector has it, and the second turns
            ' it off. Both must succeed with error 0 on the same connector.
            Assert.True(connector.ConnectOpen(server.Host, "alice", "DEMO", "pw"))
            Assert.Equal(0, connector.GetLastError())
            connector.ShowDialog = False
            Assert.True(connector.ConnectOpen(server.Host, "alice", "DEMO", "pw"))
            Assert.Equal(0, connector.GetLastError())
        End Using
    End Sub

    <Fact>
    Public Sub TheHostStringsFlagOneChoosesHttps()
        Using server As New StandIn()
            Dim connector As Object = StandIn.NewConnector()
            connector.ShowDialog = False
            ' A flag after a comma picks the scheme. With 0 the plain-http server answers; with 1
            ' the connect fails with 1012, the same code as any other failed connection.
            Assert.True(connector.ConnectOpen(server.Host & ",0", "alice", "DEMO", "pw"))
            ' The stand-in speaks plain http only.
            Assert.False(connector.ConnectOpen(server.Host & ",1", "alice", "DEMO", "pw"))
            Assert.Equal(1012, connector.GetLastError())
        End Using
    End Sub

    <Fact>
    Public Sub AServerUnderFunctionLevelFourOrNoServerGives1012AndItsReason()
        Dim connector As Object = StandIn.NewConnector()
        connector.ShowDialog = False
        Using server As New StandIn(functionLevel:=3)
            ' A server reporting function level 3 answers but is still refused, and the reason is
            ' kept for GetLastMessage.
            Assert.False(connector.ConnectOpen(server.Host, "alice", "DEMO", "pw"))
            Assert.Equal(1012, connector.GetLastError())
            Assert.Equal("Web Service is lower function-level.", connector.GetLastMessage())
        End Using
        ' Binding port 0 lets the system pick a free port. Stopping the listener leaves nothing on
        ' it, so the next connect is refused and gives the same 1012, with the system's refusal
        ' text in the message.
        Dim nobody As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        nobody.Start()
        Dim port = CType(nobody.LocalEndpoint, Net.IPEndPoint).Port
        nobody.Stop()
        Assert.False(connector.ConnectOpen("127.0.0.1:" & port, "alice", "DEMO", "pw"))
        Assert.Equal(1012, connector.GetLastError())
        Assert.Contains("refused", connector.GetLastMessage())
    End Sub

    <Fact>
    Public Sub WithoutAHostNameTheKeptCodeIsReportedOnceThenOne()
        Dim connector As Object = StandIn.NewConnector()
        connector.ShowDialog = False
        Assert.False(connector.ConnectOpen("", "alice", "DEMO", "pw"))
        ' The first read returns the code that the failed connect kept, so GetLastError uses it
        ' up, and the next read falls back to 1.
        Assert.Equal(1002, connector.GetLastError())
        Assert.Equal(1, connector.GetLastError())
    End Sub

    <Fact>
    Public Sub AfterConnectCloseGetLastErrorGives1007()
        Using server As New StandIn()
            Dim connector = server.Connect()
            connector.ConnectClose()
            ' Closing is reported through GetLastError as 1007 with an empty message, not as 0.
            Assert.Equal(1007, connector.GetLastError())
            Assert.Equal("", connector.GetLastMessage())
        End Using
    End Sub
End Class
