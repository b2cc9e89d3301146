Imports Xunit

Public Class ConnectTests
    <Fact>
    Public Sub ConnectOpenRefusesABadHostNameAndABadPort()
        Dim connector As Object = CreateObject("ScandAllSPSConnector.ConnectTahoe")
        connector.ShowDialog = False
        For Each host In {"bad*host", "127.0.0.1:0", "127.0.0.1:port", "127.0.0.1:65536"}
            Assert.False(connector.ConnectOpen(host, "alice", "DEMO", "pw"))
            Assert.Equal(1002, connector.GetLastError())
        Next
    End Sub
End Class
