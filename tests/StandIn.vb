Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit

' The tests share the stand-in's port range, the dialogs and the common application data folder.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the SharePoint stand-in from stubs/ on 127.0.0.1 with a data folder of the test's own, and
''' connects ConnectTahoe to it as the host does.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Host As String
    Private ReadOnly server As Process

    Public Sub New(Optional functionLevel As Integer = 4, Optional areas As Boolean = False, Optional maxRequestLength As Integer = 0,
                   Optional holder As String = "DEMO\bob")
        Dim data =
            <Server FunctionLevel=<%= functionLevel %> MaxRequestLength=<%= maxRequestLength %>>
                <User LoginName="DEMO\alice" Name="Alice"/>
                <User LoginName="DEMO\bob" Name="Bob"/>
                <User LoginName="DEMO\carol" Name="Carol"/>
                <Web Path="" Title="Portal">
                    <Library Url="Shared Documents" Title="Shared Documents">
                        <Field Name="Title"/><Field Name="Keywords"/><Field Name="Description"/>
                        <Folder Name="Scans"><Folder Name="2026"/></Folder>
                        <File Name="free.txt"><Version ID="1" Content="free.bin" Comment=""/></File>
                        <File Name="mine.txt" CheckedOutBy="DEMO\alice"><Version ID="1" Content="mine.bin" Comment=""/></File>
                        <File Name="theirs.txt" CheckedOutBy=<%= holder %>><Version ID="1" Content="theirs.bin" Comment=""/></File>
                    </Library>
                    <Library Url="Style Library" Title="Style Library" Hidden="True"><Folder Name="Hidden"/></Library>
                </Web>
                <Web Path="/News" Title="News"/>
                <Web Path="/News/Local" Title="Local"/>
                <Web Path="/SiteDirectory" Title="Sites"/>
                <Web Path="/sites/sales" Title="Sales"/>
                <Web Path="/sites/sales/emea" Title="EMEA"/>
                <Web Path="/personal/alice" Title="Alice">
                    <Library Url="Personal Documents" Title="Personal Documents"><Folder Name="Scans"/></Library>
                </Web>
                <Web Path="/personal/alice/docs" Title="Docs"/>
                <Web Path="/personal/bob" Title="Bob"/>
            </Server>
        If areas Then
            data.AddFirst(<Area ID="00000000-0000-0000-0000-000000000001" Name="Home" WebUrl="/" Home="true"/>,
                          <Area ID="00000000-0000-0000-0000-000000000002" Name="News" WebUrl="/News" Parent="00000000-0000-0000-0000-000000000001"/>,
                          <Area ID="00000000-0000-0000-0000-000000000003" Name="Archive" WebUrl="/Archive" Parent="00000000-0000-0000-0000-000000000001" System="true"/>,
                          <Area ID="00000000-0000-0000-0000-000000000004" Name="Site Directory" WebUrl="/SiteDirectory" Parent="00000000-0000-0000-0000-000000000001" System="true" SitesDirectory="true"/>,
                          <Area ID="00000000-0000-0000-0000-000000000005" Name="Local" WebUrl="/News/Local" Parent="00000000-0000-0000-0000-000000000002"/>)
        End If
        Directory.CreateDirectory(Path.Combine(Folder, "content"))
        data.Save(Path.Combine(Folder, "server.xml"))
        For Each name In {"free", "mine", "theirs"}
            File.WriteAllText(Path.Combine(Folder, "content", name & ".bin"), name)
        Next

        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Host = "127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim stub = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SharePointStub.exe")
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", stub, Host.Split(":"c)(1), Folder)) With
                               {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The stand-in says so once it listens.
        server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>A ConnectTahoe made as the host makes it, over COM.</summary>
    Public Shared Function NewConnector() As Object
        Return CreateObject("ScandAllSPSConnector.ConnectTahoe")
    End Function

    ''' <summary>A connector connected as DEMO\user without dialogs, on a workspace where one is given.</summary>
    Public Function Connect(Optional user As String = "alice", Optional workspace As String = Nothing) As Object
        Dim connector = NewConnector()
        connector.ShowDialog = False
        Assert.True(connector.ConnectOpen(Host, user, "DEMO", "pw"))
        If workspace IsNot Nothing Then Assert.True(connector.SetWorkspace(workspace))
        Return connector
    End Function

    ''' <summary>The File element at a path of library, folders and name under a web, as the stand-in last wrote it.</summary>
    Public Function StoredFile(web As String, filePath As String) As XElement
        Dim node = XElement.Load(Path.Combine(Folder, "server.xml")).<Web>.Single(Function(w) w.@Path = web)
        For Each part In filePath.Split("/"c)
            node = node.Elements().Single(Function(e) If(e.@Url, e.@Name) = part)
        Next
        Return node
    End Function

    ''' <summary>The bytes of a stored version.</summary>
    Public Function Content(version As XElement) As Byte()
        Return File.ReadAllBytes(Path.Combine(Folder, "content", version.@Content))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>
''' Works a dialog as a user would: the call that opens it runs on a thread of its own, as on the
''' host's UI thread, while the test waits for the dialog and does the user's steps on it.
''' </summary>
Public Module Dialogs
    Public Function WithDialog(opens As Func(Of Object), dialog As String, user As Action(Of Form)) As Object
        Dim result As Object = Nothing
        Dim caller As New Thread(Sub() result = opens())
        caller.SetApartmentState(ApartmentState.STA)
        caller.IsBackground = True
        caller.Start()
        user(WaitFor(dialog))
        Assert.True(caller.Join(60000), dialog & " did not close")
        Return result
    End Function

    Public Function WaitFor(dialog As String) As Form
        For attempt = 1 To 300
            Try
                Dim shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = dialog AndAlso f.Visible)
                If shown IsNot Nothing Then Return shown
            Catch ex As InvalidOperationException
                ' The list of open forms changed while it was read.
            End Try
            Thread.Sleep(100)
        Next
        Throw New TimeoutException(dialog & " did not open")
    End Function

    ''' <summary>One step of the user's, done on the dialog's own thread.</summary>
    Public Sub Act(form As Form, userStep As Action)
        form.Invoke(userStep)
    End Sub

    Public Function Tree(form As Form) As TreeView
        Return form.Controls.OfType(Of TreeView)().Single()
    End Function

    ''' <summary>The node reached by the given texts from the top of the tree.</summary>
    Public Function Node(form As Form, ParamArray texts As String()) As TreeNode
        Dim nodes = Tree(form).Nodes
        Dim found As TreeNode = Nothing
        For Each label In texts
            found = nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = label)
            nodes = found.Nodes
        Next
        Return found
    End Function

    Public Function Texts(node As TreeNode) As String()
        Return node.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    Public Sub Expand(form As Form, ParamArray texts As String())
        Act(form, Sub() Node(form, texts).Expand())
    End Sub

    ''' <summary>Selects the node and presses OK.</summary>
    Public Sub Choose(form As Form, ParamArray texts As String())
        Act(form, Sub()
                      Tree(form).SelectedNode = Node(form, texts)
                      CType(form.Controls("OKButton"), Button).PerformClick()
                  End Sub)
    End Sub

    Public Sub Press(form As Form, button As String)
        Act(form, Sub() CType(form.Controls(button), Button).PerformClick())
    End Sub
End Module
