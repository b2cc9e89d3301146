Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports Xunit

Public Class HostTests
    <Fact>
    Public Sub ChkRunningReadsTheHostsRegistryValues()
        Const Key As String = "SOFTWARE\Pelvitia\ScandAll PRO"
        Dim connector = StandIn.NewConnector()
        Try
            ' Both hives are cleared first so the run starts with no key at all. Writing under
            ' LocalMachine needs administrator rights.
            Registry.LocalMachine.DeleteSubKeyTree(Key, False)
            Registry.CurrentUser.DeleteSubKeyTree(Key, False)
            ' Worked through the steps: no key gives -1, and a Version string under LocalMachine
            ' gives 0. Adding Running 1 under CurrentUser then gives 1. Replacing Version with a
            ' binary value gives -100 even while Running is still 1, so a Version of the wrong
            ' type outweighs Running.
            Assert.Equal("-1", connector.ChkRunning())
            Registry.LocalMachine.CreateSubKey(Key).SetValue("Version", "5.0")
            Assert.Equal("0", connector.ChkRunning())
            Registry.CurrentUser.CreateSubKey(Key).SetValue("Running", "1")
            Assert.Equal("1", connector.ChkRunning())
            Registry.LocalMachine.CreateSubKey(Key).SetValue("Version", {CByte(1)}, RegistryValueKind.Binary)
            Assert.Equal("-100", connector.ChkRunning())
        Finally
            ' The keys are cleared again whatever the outcome, so later tests and runs see no
            ' leftover values.
            Registry.LocalMachine.DeleteSubKeyTree(Key, False)
            Registry.CurrentUser.DeleteSubKeyTree(Key, False)
        End Try
    End Sub

    <Fact>
    Public Sub WhileOneHolderHasTheMutexAnotherIsRefused()
        Dim first = StandIn.NewConnector(), second = StandIn.NewConnector()
        Dim secondGot As Boolean
        Assert.True(first.GetMutex())
        ' The second connector asks from its own thread, which is joined before its result is
        ' checked.
        Dim other As New Thread(Sub() secondGot = second.GetMutex())
        other.Start()
        other.Join()
        Assert.False(secondGot)
        Assert.True(first.RlsMutex())
        ' Once the first connector releases, the second gets the lock and releases it on the same
        ' thread, leaving nothing held after the test.
        other = New Thread(Sub() secondGot = second.GetMutex() AndAlso second.RlsMutex())
        other.Start()
        other.Join()
        Assert.True(secondGot)
    End Sub

    <Fact>
    Public Sub EachCallWritesItsLinesToTheLog()
        Dim log = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ScandAllPRO", "ScandAllSPSLog", "ScandAllSPSClt.log")
        Directory.CreateDirectory(Path.GetDirectoryName(log))
        Using server As New StandIn()
            Dim connector = server.Connect()
            ' Lines already in the shared log are counted first, so only the lines written by
            ' SetWorkspace are checked.
            Dim before = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
            connector.SetWorkspace("/sites/sales")
            Dim written = File.ReadAllLines(log).Skip(before).ToArray()
            Assert.Equal(2, written.Length)
            ' Each line begins with a bracketed stamp: six digits, a dash, six digits, a dot and
            ' three digits. The log names the call SetWorkSpace, with a capital S, followed by a
            ' two-digit step number.
            Assert.Matches("^\[\d{6}-\d{6}\.\d{3}\] SetWorkSpace-01: Workspace=/sites/sales$", written(0))
            Assert.EndsWith("SetWorkSpace-02: strWorkSpace=/sites/sales", written(1))
        End Using
    End Sub
End Class
