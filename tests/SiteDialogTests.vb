Imports Xunit

Public Class SiteDialogTests
    <Fact>
    Public Sub SiteDialogListsTheTreeAndPutsTheChosenSiteIntoSelectWorkspace()
        Using server As New StandIn()
            Dim connector = server.Connect()
            ' Pressing Cancel makes SiteDialog return False. The same connector is then used again
            ' for the second run.
            Assert.False(WithDialog(Function() connector.SiteDialog(), "SiteDlg", Sub(dialog) Press(dialog, "CancelButton_Renamed")))

            Dim chosen = WithDialog(Function() connector.SiteDialog(), "SiteDlg",
                Sub(dialog)
                    Dim top = "http://" & server.Host
                    ' Each Expand runs on the dialog's own thread through Act, so the Texts reads
                    ' that follow see the nodes it produced.
                    Expand(dialog, top)
                    ' The top web, the sites under /sites/ in a folder named for the list read, and the
                    ' users with a personal site.
                    Assert.Equal({"Portal", "Portal", "Personal"}, Texts(Node(dialog, top)))
                    ' These nodes are taken by position because the first two children both read
                    ' Portal, and Node's Single lookup by text would throw on that.
                    Dim topWeb = Node(dialog, top).Nodes(0)
                    Dim sites = Node(dialog, top).Nodes(1)
                    Assert.Equal({"Alice", "Bob"}, Texts(Node(dialog, top, "Personal")))
                    ' Expanding the top web lists its subwebs, including /SiteDirectory under its
                    ' title Sites. The webs under /sites/ appear under the second Portal node
                    ' instead.
                    Act(dialog, Sub() topWeb.Expand())
                    Assert.Equal({"News", "Sites"}, Texts(topWeb))
                    Act(dialog, Sub() topWeb.Nodes(0).Expand())
                    Assert.Equal({"Local"}, Texts(topWeb.Nodes(0)))
                    Assert.Equal({"Sales"}, Texts(sites))
                    Act(dialog, Sub() sites.Nodes(0).Expand())
                    Assert.Equal({"EMEA"}, Texts(sites.Nodes(0)))
                    ' SelectedNode is set directly rather than through Choose, because Choose
                    ' walks down by text from the top and this path passes the duplicated Portal
                    ' text.
                    Act(dialog, Sub() Tree(dialog).SelectedNode = sites.Nodes(0).Nodes(0))
                    Press(dialog, "OKButton")
                End Sub)
            Assert.True(chosen)
            ' The chosen node gives its web path as stored in server.xml, not its title EMEA.
            Assert.Equal("/sites/sales/emea", connector.SelectWorkspace)
        End Using
    End Sub

    <Fact>
    Public Sub WhereTheServerHasAreasTheTreeIsReadThroughAreaService()
        ' With areas:=True, Area elements are written to server.xml, one marked Home and one
        ' marked as the sites directory.
        Using server As New StandIn(areas:=True)
            Dim connector = server.Connect()
            Dim chosen = WithDialog(Function() connector.SiteDialog(), "SiteDlg",
                Sub(dialog)
                    Dim top = "http://" & server.Host
                    Expand(dialog, top)
                    ' The first two children are named after areas, not web titles: the Home area
                    ' and the Site Directory area.
                    Assert.Equal({"Home", "Site Directory", "Personal"}, Texts(Node(dialog, top)))
                    Assert.Equal({"Sales"}, Texts(Node(dialog, top, "Site Directory")))
                    ' System areas are left out.
                    Expand(dialog, top, "Home")
                    Assert.Equal({"News"}, Texts(Node(dialog, top, "Home")))
                    Expand(dialog, top, "Home", "News")
                    Assert.Equal({"Local"}, Texts(Node(dialog, top, "Home", "News")))
                    Choose(dialog, top, "Home", "News", "Local")
                End Sub)
            Assert.True(chosen)
            ' The chosen area yields its WebUrl.
            Assert.Equal("/News/Local", connector.SelectWorkspace)
        End Using
    End Sub
End Class
