Imports System.IO
Imports Xunit

Public Class DocumentTests
    <Fact>
    Public Sub IsFileStatusTellsMissingFreeMineAndTheirs()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            ' The four names cover the cases the connector tells apart: a missing file gives -1, a
            ' file nobody holds gives 0, one held by the caller also gives 0, and one held by
            ' someone else gives 2.
            Assert.Equal(-1S, connector.IsFileStatus("Shared Documents", "missing.txt"))
            Assert.Equal(0S, connector.IsFileStatus("Shared Documents", "free.txt"))
            Assert.Equal(0S, connector.IsFileStatus("Shared Documents", "mine.txt"))
            Assert.Equal(2S, connector.IsFileStatus("Shared Documents", "theirs.txt"))
        End Using
    End Sub

    ''' <summary>
    ''' The server's name for the caller, DEMO\alice, is compared as it stands. Where the server can't
    ''' name the caller (here the workspace names no web, and the folder is given as a full URL), the
    ''' holder's name is split and compared with the user and domain of ConnectOpen.
    ''' </summary>
    <Theory>
    <InlineData("demo\ALICE", 0, 0)>
    <InlineData("alice@DEMO", 2, 0)>
    <InlineData("alice", 2, 0)>
    <InlineData("OTHER\alice", 2, 2)>
    Public Sub CompareUserNameTakesEachFormOfALoginName(holder As String, byServerName As Short, bySplitName As Short)
        ' Worked through the rows: demo\ALICE matches DEMO\alice as a whole name regardless of
        ' case, so both reads give 0. alice@DEMO and bare alice differ from DEMO\alice as strings,
        ' giving 2, but match once split into user alice and domain DEMO, giving 0. OTHER\alice
        ' names another domain and gives 2 both ways.
        Using server As New StandIn(holder:=holder)
            Dim connector = server.Connect(workspace:="/")
            ' A full URL as the folder, rather than a path under the workspace, is one of the two
            ' conditions the summary names for the split comparison.
            Dim folder = "http://" & server.Host & "/Shared Documents"
            Assert.Equal(byServerName, connector.IsFileStatus(folder, "theirs.txt"))
            ' SetWorkspace returns True even for a path where no web exists, so the second read
            ' runs with a workspace that names no web.
            Assert.True(connector.SetWorkspace("/nosuch"))
            Assert.Equal(bySplitName, connector.IsFileStatus(folder, "theirs.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub IsVersionFolderTellsWhetherTheFolderIsThere()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            ' A folder nested two levels under the library counts as present, and a missing one
            ' gives False rather than an error.
            Assert.True(connector.IsVersionFolder("Shared Documents/Scans/2026"))
            Assert.False(connector.IsVersionFolder("Shared Documents/Missing"))
        End Using
    End Sub

    <Fact>
    Public Sub CheckOutChecksTheFileOutToTheUser()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            Assert.True(connector.CheckOut("Shared Documents", "free.txt"))
            ' The holder is recorded as domain and user joined by a backslash.
            Assert.Equal("DEMO\alice", server.StoredFile("", "Shared Documents/free.txt").@CheckedOutBy)
        End Using
    End Sub

    <Fact>
    Public Sub CheckInStoresItsPropertiesAndANewVersion()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            ' These four properties are set on the connector before the call, and CheckIn stores
            ' them on the file along with its new version.
            connector.CheckInComment = "scanned"
            connector.Title = "Invoice"
            connector.Keywords = "invoice 2026"
            connector.Description = "The March invoice"
            Assert.True(connector.CheckIn("Shared Documents", "mine.txt"))
            Dim stored = server.StoredFile("", "Shared Documents/mine.txt")
            Assert.Null(stored.@CheckedOutBy)
            Assert.Equal({"Invoice", "invoice 2026", "The March invoice"}, {stored.@Title, stored.@Keywords, stored.@Description})
            Assert.Equal("scanned", stored.<Version>.Last().@Comment)
            ' Check-in adds a version rather than replacing one, so the file ends with two, and
            ' the newest carries the comment.
            Assert.Equal(2, stored.<Version>.Count())
        End Using
    End Sub

    <Fact>
    Public Sub PublishPublishesTheCurrentVersion()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            Assert.True(connector.Publish("Shared Documents", "free.txt"))
            Assert.Equal("true", server.StoredFile("", "Shared Documents/free.txt").<Version>.Last().@Published)
        End Using
    End Sub

    <Fact>
    Public Sub CheckOutCheckInAndPublishGive1010ForTheWrongStateAnd1011ForNoFile()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            Dim calls = {"CheckOut", "CheckIn", "Publish"}
            ' These names pair by index with the calls. CheckOut fails on a file held by another,
            ' CheckIn on a file nobody holds, and Publish on a file still checked out. Each wrong
            ' state gives 1010, and a missing file gives 1011 for all three calls.
            Dim wrongState = {"theirs.txt", "free.txt", "mine.txt"}
            For i = 0 To 2
                Assert.False(CallByName(connector, calls(i), CallType.Method, "Shared Documents", wrongState(i)))
                Assert.Equal(1010, connector.GetLastError())
                Assert.False(CallByName(connector, calls(i), CallType.Method, "Shared Documents", "missing.txt"))
                Assert.Equal(1011, connector.GetLastError())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub GetVersionIDGrowsAsTheFileChangesAndDeleteVersionsRemovesThem()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            ' OverWrite 3 lets SaveFile replace the existing file without asking, so each save
            ' below adds one version.
            connector.OverWrite = 3
            Assert.Equal(1, connector.GetVersionID("Shared Documents", "free.txt"))
            ' The upload reads free.txt from the server's folder, so the local copy is rewritten
            ' there before saving.
            File.WriteAllText(Path.Combine(server.Folder, "free.txt"), "changed")
            For version = 2 To 4
                Assert.True(connector.SaveFile("Shared Documents", server.Folder, "free.txt"))
                Assert.Equal(version, connector.GetVersionID("Shared Documents", "free.txt"))
            Next

            ' Versions 1 through 2 are removed, leaving 3 and 4; version 4 is also the current
            ' one.
            Assert.True(connector.DeleteVersions("Shared Documents", "free.txt", 1, 2))
            Dim versions = server.StoredFile("", "Shared Documents/free.txt").<Version>
            Assert.Equal({"3", "4"}, versions.Select(Function(v) v.@ID))
            ' The check on free.bin in the content folder expects the removed versions' stored
            ' bytes to go, not only their entries.
            Assert.False(File.Exists(Path.Combine(server.Folder, "content", "free.bin")))
        End Using
    End Sub

    <Fact>
    Public Sub GetFieldListCountsTheFieldsOfTheLibrary()
        Using server As New StandIn()
            Dim connector = server.Connect(workspace:="/")
            ' The library holding the file has three fields, and GetFieldList returns that count
            ' itself rather than True or False.
            Assert.Equal(3, connector.GetFieldList("Shared Documents", "free.txt"))
        End Using
    End Sub
End Class
