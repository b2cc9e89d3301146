Imports Xunit

Public Class WorkspaceTests
    <Fact>
    Public Sub SetWorkspaceWithNoNameWorksInThePersonalSite()
        Using server As New StandIn()
            ' Connect skips SetWorkspace only for Nothing, so the empty name is passed on and
            ' resolves to the connecting user's personal web.
            Dim connector = server.Connect(workspace:="")
            Assert.Equal("/personal/alice", connector.SelectWorkspace)
            ' Personal Documents/Scans exists only in the /personal/alice web, so True here shows
            ' the workspace took effect.
            Assert.True(connector.IsVersionFolder("Personal Documents/Scans"))
        End Using
    End Sub

    <Fact>
    Public Sub SetWorkspaceTakesEachFormOfNameAndRefusesForbiddenCharacters()
        Using server As New StandIn()
            Dim connector = server.Connect()
            ' Each pair is the name given and the path expected. A trailing slash is dropped, a
            ' bare name ends up as /personal/alice/docs, and / stays as it is.
            For Each form In {({"/sites/sales/", "/sites/sales"}), ({"docs", "/personal/alice/docs"}), ({"/", "/"})}
                Assert.True(connector.SetWorkspace(form(0)))
                Assert.Equal(form(1), connector.SelectWorkspace)
            Next
            For Each name In {"a:b", "a*b", "a?b", "a""b", "a\b", "a|b", "a<b", "a>b"}
                Assert.False(connector.SetWorkspace(name))
                ' A refused name also leaves SelectWorkspace as Nothing, so the earlier workspace
                ' is not kept.
                Assert.Null(connector.SelectWorkspace)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FolderDialogBListsLibrariesAndFoldersAndPutsTheChosenOneIntoSelectFolder()
        Using server As New StandIn()
            Dim connector = server.Connect()
            ' Before any workspace is set, FolderDialogB returns False without a dialog, and
            ' GetLastError then gives 1003.
            Assert.False(connector.FolderDialogB())
            Assert.Equal(1003, connector.GetLastError())

            Assert.True(connector.SetWorkspace("/"))
            Dim chosen = WithDialog(Function() connector.FolderDialogB(), "FolderDlgB",
                Sub(dialog)
                    ' The hidden library is left out; folders are listed at every depth.
                    Assert.Equal({"Shared Documents"}, Texts(Node(dialog, "/")))
                    ' Scans is read without an Expand, so its folder children are already in the
                    ' tree when the dialog shows.
                    Assert.Equal({"2026"}, Texts(Node(dialog, "/", "Shared Documents", "Scans")))
                    Choose(dialog, "/", "Shared Documents", "Scans", "2026")
                End Sub)
            Assert.True(chosen)
            ' SelectFolder joins the library Url and folder names with /, without the web node's
            ' own /.
            Assert.Equal("Shared Documents/Scans/2026", connector.SelectFolder)
        End Using
    End Sub
End Class
