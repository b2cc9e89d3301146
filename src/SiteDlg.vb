' Shows a tree of the server's areas, sites and personal sites, loaded only when a node is
' expanded, so the user can pick a workspace whose path is handed back through
' ConnectObject.SelectWorkspace. SetData must run before the dialog is shown: it supplies the
' ConnectTahoe target and the ServerClass that provides the host URL, the credentials and
' SelectFlag. A node that can be expanded but has not been loaded holds one empty child with image
' index 0; BeforeExpand swaps that child for real children fetched from the server's _vti_bin SOAP
' services. Image index marks the node kind: 0 is the top node or a placeholder, 1 an area, 2 a
' site, 3 a grouping folder, and only 1 and 2 can be confirmed. OK sets SelectFlag to True, Cancel
' leaves it False, and both hide the form and empty the tree so the next showing starts clean.
Option Compare Text

Friend Class SiteDlg
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set from the tree's selection only when OK is clicked.
    ''' </summary>
    Dim nodSelected As TreeNode
    ''' <summary>
    ''' Receives the chosen path through SelectWorkspace.
    ''' </summary>
    Dim ConnectObject As ConnectTahoe
    ''' <summary>
    ''' Supplies MakeUrlHost, NetCredentials, GetPersonalPath and the SelectFlag that tells the
    ''' caller whether OK was pressed.
    ''' </summary>
    Private ServerClass As ServerClass

    ''' <summary>
    ''' Hides rather than closes, so the form can be shown again, and leaves SelectFlag as SetData
    ''' reset it (False).
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CancelButton_Renamed.Click
        Me.Hide()
        TreeView1.Nodes.Clear()
    End Sub


    ''' <summary>
    ''' Captions come from resource keys so the dialog follows the UI language.
    ''' </summary>
    Private Sub SiteDlg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rm As Resources.ResourceManager = getResourceManager()

        Me.Text = rm.GetString("str111")
        OKButton.Text = rm.GetString("str106")
        CancelButton_Renamed.Text = rm.GetString("str107")
    End Sub

    ''' <summary>
    ''' OK is only enabled by AfterSelect for area (1) or site (2) nodes; anything else clears the
    ''' selected workspace.
    ''' </summary>
    Private Sub OKButton_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OKButton.Click
        nodSelected = TreeView1.SelectedNode


        Dim stUrl As String
        Dim ipos As Short
        If nodSelected.ImageIndex = 1 Or nodSelected.ImageIndex = 2 Then
            stUrl = nodSelected.Tag

            ipos = InStr(1, stUrl, "//")

            If ipos > 0 Then
                ipos = InStr(ipos + 2, stUrl, "/")
                stUrl = nodSelected.Tag.Substring(ipos - 1)
            End If

            ConnectObject.SelectWorkspace = stUrl

        Else
            ConnectObject.SelectWorkspace = ""

        End If
        ' The caller reads this flag to tell a confirmed choice from a cancel.
        Me.ServerClass.SelectFlag = True
        Me.Hide()

        TreeView1.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Resets the dialog for a new use: it disables OK until a valid node is selected and clears
    ''' SelectFlag. Any error here is swallowed by the empty handler.
    ''' </summary>
    Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass)
        On Error GoTo LocalErrorHandler
        ConnectObject = Connect
        Me.ServerClass = Server
        OKButton.Enabled = False
        Me.ServerClass.SelectFlag = False
        ComModule.LogOut("SiteDialog.SetData: MainWindowHandle=" & Diagnostics.Process.GetCurrentProcess().MainWindowHandle.ToInt32)
        Exit Sub

LocalErrorHandler: 
    End Sub

    ''' <summary>
    ''' Keeps OK enabled only while an area (1) or site (2) node is selected; folders (3) and the
    ''' top node (0) cannot be confirmed.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Dim oNode As TreeNode = TreeView1.SelectedNode
        If oNode.ImageIndex <> 1 And oNode.ImageIndex <> 2 Then
            OKButton.Enabled = False
        Else
            OKButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads a node's children the first time it is expanded, replacing its placeholder.
    ''' </summary>
    Private Sub TreeView1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        Dim nodCurrent As TreeNode
        Dim oCursor As System.Windows.Forms.Cursor
        nodCurrent = e.Node

        ' Only a node whose sole child is an image-0 placeholder gets loaded. After loading, its
        ' first child is a real node, so expanding it again does not query the server again.
        If nodCurrent.Nodes.Count = 1 AndAlso nodCurrent.FirstNode.ImageIndex = 0 Then

            oCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor

            TreeView1.BeginUpdate()
            ' The top node gets the home area, the site directory and personal sites. Clear runs
            ' first because each Add method appends.
            If nodCurrent.ImageIndex = 0 Then
                nodCurrent.Nodes.Clear()

                ' A successful AreaService call picks the area-based loaders. Otherwise the Webs
                ' service is used to build the same structure.
                If IsExistAreaService() Then

                    AddAreas(nodCurrent)
                    AddSites(nodCurrent)
                Else
                    AddAreasThroughWebs(nodCurrent)
                    AddSitesThroughWebs(nodCurrent)
                End If
                AddPersonalSites(nodCurrent)
            ElseIf nodCurrent.ImageIndex = 1 Then
                If IsExistAreaService() Then
                    AddSubAreas(nodCurrent)
                Else
                    AddSubAreasThroughWebs(nodCurrent)
                End If
            ElseIf nodCurrent.ImageIndex = 2 Then
                AddSubSites(nodCurrent)
            End If


            ' EndUpdate and the cursor restore run only when no exception escapes the loaders, and
            ' each loader traps its own errors.
            TreeView1.EndUpdate()
            Me.Cursor = oCursor
        End If
    End Sub

    ''' <summary>
    ''' Probes for the area service by asking for the home area ID. Any failure, such as no endpoint
    ''' or access denied, returns False. The probe runs on every expansion.
    ''' </summary>
    Private Function IsExistAreaService() As Boolean
        On Error GoTo LocalErrorHandler
        Dim asAreasService As New AreaService.AreaService
        Dim guidHome As Guid
        asAreasService.Url = Me.ServerClass.MakeUrlHost() & "/_vti_bin/AreaService.asmx"
        asAreasService.Credentials = Me.ServerClass.NetCredentials
        asAreasService.PreAuthenticate = True

        guidHome = asAreasService.GetHomeAreaID()
        Return True
LocalErrorHandler: 
        Return False
    End Function

    ''' <summary>
    ''' Adds one area node for the home area, tagged with the host root so that OK yields "/".
    ''' Returns False on any error, and callers ignore the result.
    ''' </summary>
    Private Function AddAreas(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        Dim asAreasService As New AreaService.AreaService
        Dim guidHome As Guid
        Dim area As AreaService.AreaData

        Dim node As TreeNode
        Dim nodPlaceholder As TreeNode

        asAreasService.Url = nodParent.Tag & "/_vti_bin/AreaService.asmx"
        asAreasService.Credentials = Me.ServerClass.NetCredentials
        asAreasService.PreAuthenticate = True

        guidHome = asAreasService.GetHomeAreaID()
        area = asAreasService.GetAreaData(guidHome)

        'services folder
        node = New TreeNode(area.AreaName, 1, 1)
        node.Tag = Me.ServerClass.MakeUrlHost() & "/"
        node.ToolTipText = "/"
        nodParent.Nodes.Add(node)
        nodPlaceholder = New TreeNode("", 0, 0)
        ' The placeholder carries the home area GUID, which AddSubAreas reads back as the parent
        ' ID.
        nodPlaceholder.Tag = guidHome
        node.Nodes.Add(nodPlaceholder)

        Return True
LocalErrorHandler: 
        Return False
    End Function

    ''' <summary>
    ''' Webs-based counterpart of AddAreas: the node is named after the root web's Title.
    ''' </summary>
    Private Function AddAreasThroughWebs(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        Dim webService As New WebsService.Webs
        Dim xmlWeb As System.Xml.XmlNode

        Dim node As TreeNode
        Dim nodPlaceholder As TreeNode

        webService.Url = nodParent.Tag & "/_vti_bin/Webs.asmx"
        webService.Credentials = Me.ServerClass.NetCredentials
        webService.PreAuthenticate = True
        xmlWeb = webService.GetWeb(".")

        'services folder
        node = New TreeNode(xmlWeb.Attributes.ItemOf("Title").Value, 1, 1)
        node.Tag = Me.ServerClass.MakeUrlHost() & "/"
        node.ToolTipText = "/"
        nodParent.Nodes.Add(node)
        nodPlaceholder = New TreeNode("", 0, 0)
        ' The placeholder carries the web URL that AddSubAreasThroughWebs uses as its Webs endpoint.
        nodPlaceholder.Tag = xmlWeb.Attributes.ItemOf("Url").Value
        node.Nodes.Add(nodPlaceholder)

        Return True
LocalErrorHandler: 
        Return False
    End Function

    ''' <summary>
    ''' Replaces the placeholder under an area with one node per non-system sub-area. Each new node
    ''' gets its own GUID placeholder so the tree can go deeper.
    ''' </summary>
    Private Function AddSubAreas(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        Dim asAreasService As New AreaService.AreaService
        Dim aguidSub() As Guid
        Dim area As AreaService.AreaData
        ' The GUID must be read before Nodes.Clear below removes the placeholder that holds it.
        Dim guidParent As Guid = nodParent.FirstNode.Tag
        Dim nodSub As TreeNode
        Dim nodPlaceholder As TreeNode

        nodParent.Nodes.Clear()

        asAreasService.Url = Me.ServerClass.MakeUrlHost() & "/_vti_bin/AreaService.asmx"
        asAreasService.Credentials = Me.ServerClass.NetCredentials
        asAreasService.PreAuthenticate = True
        aguidSub = asAreasService.GetSubAreas(guidParent)

        For Each guidParent In aguidSub
            area = asAreasService.GetAreaData(guidParent)
            ' System areas are left out of the tree.
            If Not area.System Then
                nodSub = New TreeNode(area.AreaName, 1, 1)
                ' WebUrl may carry a host; OKButton_Click strips everything up to the first "/"
                ' after "//".
                nodSub.Tag = area.WebUrl
                nodSub.ToolTipText = area.WebUrl

                nodParent.Nodes.Add(nodSub)

                nodPlaceholder = New TreeNode("", 0, 0)
                nodPlaceholder.Tag = guidParent
                nodSub.Nodes.Add(nodPlaceholder)
            End If
        Next

        Return True
LocalErrorHandler: 
        Return False
    End Function

    ''' <summary>
    ''' Lists the child webs of the URL stored in the placeholder. Each child's placeholder repeats
    ''' that child's own URL, so expanding it queries its own Webs endpoint.
    ''' </summary>
    Private Function AddSubAreasThroughWebs(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        ' Read before Clear, which discards the placeholder.
        Dim sweburl As String = nodParent.FirstNode.Tag
        Dim nodSub As TreeNode
        Dim nodPlaceholder As TreeNode

        nodParent.Nodes.Clear()

        Dim webService = New WebsService.Webs
        Dim xmlWebs As System.Xml.XmlNode

        webService.Url = sweburl & "/_vti_bin/Webs.asmx"

        webService.Credentials = Me.ServerClass.NetCredentials
        webService.PreAuthenticate = True
        xmlWebs = webService.GetWebCollection

        Dim j As Integer
        Dim stSubUrl As String
        For j = 0 To xmlWebs.ChildNodes.Count - 1
            nodSub = New TreeNode(xmlWebs.ChildNodes.Item(j).Attributes.ItemOf("Title").Value, 1, 1)
            stSubUrl = xmlWebs.ChildNodes.Item(j).Attributes.ItemOf("Url").Value
            nodSub.Tag = stSubUrl
            nodSub.ToolTipText = stSubUrl

            nodParent.Nodes.Add(nodSub)

            nodPlaceholder = New TreeNode("", 0, 0)
            nodPlaceholder.Tag = stSubUrl
            nodSub.Nodes.Add(nodPlaceholder)
        Next

        Return True
LocalErrorHandler: 
        Return False
    End Function


    ''' <summary>
    ''' Reads the site directory list and adds each entry whose path starts with "/sites/" under a
    ''' "Sites" folder (image 3). The folder is attached only when the first match is found, so no
    ''' empty folder appears.
    ''' </summary>
    Private Function AddSites(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        Dim listsService As New ListService.Lists
        Dim guidSitesDirectory As Guid
        Dim area As AreaService.AreaData
        Dim xmlData As System.Xml.XmlNode
        Dim result As System.Xml.XmlNode
        Dim query As System.Xml.XmlNode
        Dim viewFields As System.Xml.XmlNode
        Dim queryOptions As System.Xml.XmlNode
        Dim xmlNode2 As System.Xml.XmlNode
        Dim xmlNodeList2 As System.Xml.XmlNodeList
        Dim nodSub As TreeNode
        Dim nodPlaceholder As TreeNode
        Dim AreasService As AreaService.AreaService
        Dim xmlDoc As System.Xml.XmlDocument
        Dim nodeSites As TreeNode
        Dim i As Integer
        Dim vURL As String
        Dim ipos, ipos2 As Integer

        Dim bRet As Boolean
        'サービス　エリアのリスト名
        xmlDoc = New System.Xml.XmlDocument
        query = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "Query", "")
        viewFields = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "ViewFields", "")
        queryOptions = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "QueryOptions", "")
        nodeSites = New TreeNode("Sites", 3, 3)
        nodeSites.Tag = "/sites/"
        i = 0

        ' All three request fragments come from one XmlDocument, as the Lists proxy takes XmlNode
        ' arguments.
        queryOptions.InnerXml = "<DateInUtc>TRUE</DateInUtc>"
        viewFields.InnerXml = "<ViewFields>" & _
                              "<FieldRef Name='SiteTitle'/><FieldRef Name='SiteURL'/>" & _
                              "</ViewFields>"
        query.InnerXml = "<queryOptions xmlns:SOAPSDK9=""http://schemas.microsoft.com/sharepoint/soap/"" >" & _
                             "<QueryOptions/>" & _
                             "</queryOptions>"

        AreasService = New AreaService.AreaService


        AreasService.Url = nodParent.Tag & "/_vti_bin/AreaService.asmx"
        AreasService.Credentials = Me.ServerClass.NetCredentials
        AreasService.PreAuthenticate = True
        ' The site directory area's name is used below as the list name in the SiteDirectory web.
        guidSitesDirectory = AreasService.GetSitesDirectoryAreaID()
        area = AreasService.GetAreaData(guidSitesDirectory)

        listsService.Url = nodParent.Tag & "/SiteDirectory/_vti_bin/lists.asmx"
        listsService.Credentials = Me.ServerClass.NetCredentials
        listsService.PreAuthenticate = True

        bRet = False

        ' A failed list read is handled apart from other errors: the method exits, returning
        ' False, and adds nothing.
        On Error GoTo L0
        result = listsService.GetListItems(area.AreaName, Nothing, query, viewFields, Nothing, queryOptions)
        nodeSites.Text = area.AreaName
        bRet = True
L0:
        If bRet = False Then
            Exit Function
        End If

        On Error GoTo LocalErrorHandler

        ' The result's first child element holds one child element per list row, and its
        ' attributes carry the fields with an "ows_" prefix.
        xmlData = result.SelectSingleNode("*")
        xmlNodeList2 = xmlData.SelectNodes("*")
        For Each xmlNode2 In xmlNodeList2
            nodSub = New TreeNode(xmlNode2.Attributes.ItemOf("ows_SiteTitle").Value, 2, 2)
            vURL = xmlNode2.Attributes.ItemOf("ows_SiteURL").Value
            ipos = vURL.IndexOf("://")

            If ipos >= 0 Then
                vURL = vURL.Substring(ipos + "://".Length)
                ipos2 = vURL.IndexOf("/")
                If ipos2 < 0 Then
                    vURL = ""
                Else
                    vURL = vURL.Substring(ipos2)
                End If
            End If

            If vURL <> "" Then
                nodSub.Tag = vURL
                nodSub.ToolTipText = vURL

                ' Only paths beginning with "/sites/" are kept, because AddSubSites later prefixes
                ' the host to this Tag.
                If nodSub.Tag.IndexOf(nodeSites.Tag) = 0 Then
                    If i = 0 Then
                        nodParent.Nodes.Add(nodeSites)
                    End If
                    i = i + 1
                    nodeSites.Nodes.Add(nodSub)

                    ' An untagged placeholder is enough here, because AddSubSites works from the
                    ' site node's own Tag.
                    nodPlaceholder = New TreeNode("", 0, 0)
                    nodSub.Nodes.Add(nodPlaceholder)
                End If
            End If
        Next

        Return True
LocalErrorHandler: 
        Return False
    End Function

    ''' <summary>
    ''' Same flow as AddSites, but the list name and folder caption come from the Title of the web
    ''' returned by GetWeb, so no area service is needed.
    ''' </summary>
    Private Function AddSitesThroughWebs(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        ' ■　サイト型リストアクセス

        Dim listsService As New ListService.Lists
        Dim xmlWeb As System.Xml.XmlNode
        Dim xmlData As System.Xml.XmlNode
        Dim result As System.Xml.XmlNode
        Dim query As System.Xml.XmlNode
        Dim viewFields As System.Xml.XmlNode
        Dim queryOptions As System.Xml.XmlNode
        Dim xmlNode2 As System.Xml.XmlNode
        Dim xmlNodeList2 As System.Xml.XmlNodeList
        Dim nodSub As TreeNode
        Dim nodPlaceholder As TreeNode
        Dim xmlDoc As System.Xml.XmlDocument
        Dim nodeSites As TreeNode
        Dim i As Integer
        Dim vURL As String
        Dim ipos, ipos2 As Integer

        Dim bRet As Boolean
        'サービス　エリアのリスト名
        xmlDoc = New System.Xml.XmlDocument
        query = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "Query", "")
        viewFields = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "ViewFields", "")
        queryOptions = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "QueryOptions", "")
        nodeSites = New TreeNode("Sites", 3, 3)
        nodeSites.Tag = "/sites/"
        i = 0

        queryOptions.InnerXml = "<DateInUtc>TRUE</DateInUtc>"
        viewFields.InnerXml = "<ViewFields>" & _
                              "<FieldRef Name='SiteTitle'/><FieldRef Name='SiteURL'/>" & _
                              "</ViewFields>"
        query.InnerXml = "<queryOptions xmlns:SOAPSDK9=""http://schemas.microsoft.com/sharepoint/soap/"" >" & _
                             "<QueryOptions/>" & _
                             "</queryOptions>"

        ' ■　エリアサービス取得
        Dim webService = New WebsService.Webs
        webService.Url = nodParent.Tag & "/_vti_bin/Webs.asmx"
        webService.Credentials = Me.ServerClass.NetCredentials
        webService.PreAuthenticate = True
        ' The Title returned here is used below both as the list name and as the folder caption.
        xmlWeb = webService.GetWeb(nodParent.Tag)


        listsService.Url = nodParent.Tag & "/SiteDirectory/_vti_bin/lists.asmx"
        listsService.Credentials = Me.ServerClass.NetCredentials
        listsService.PreAuthenticate = True

        bRet = False
        On Error GoTo L0
        ' As in AddSites, a failure of only this call makes the method exit with False and no
        ' folder.
        result = listsService.GetListItems(xmlWeb.Attributes.ItemOf("Title").Value, Nothing, query, viewFields, Nothing, queryOptions)
        nodeSites.Text = xmlWeb.Attributes.ItemOf("Title").Value
        bRet = True
L0:
        If bRet = False Then
            Exit Function
        End If

        On Error GoTo LocalErrorHandler

        xmlData = result.SelectSingleNode("*")
        xmlNodeList2 = xmlData.SelectNodes("*")

        For Each xmlNode2 In xmlNodeList2
            nodSub = New TreeNode(xmlNode2.Attributes.ItemOf("ows_SiteTitle").Value, 2, 2)
            vURL = xmlNode2.Attributes.ItemOf("ows_SiteURL").Value

            ipos = vURL.IndexOf("://")

            If ipos >= 0 Then
                vURL = vURL.Substring(ipos + "://".Length)
                ipos2 = vURL.IndexOf("/")
                If ipos2 < 0 Then
                    vURL = ""
                Else
                    vURL = vURL.Substring(ipos2)
                End If
            End If

            If vURL <> "" Then
                nodSub.Tag = vURL
                nodSub.ToolTipText = vURL

                If nodSub.Tag.IndexOf(nodeSites.Tag) = 0 Then
                    If i = 0 Then
                        nodParent.Nodes.Add(nodeSites)
                    End If
                    i = i + 1
                    nodeSites.Nodes.Add(nodSub)

                    nodPlaceholder = New TreeNode("", 0, 0)
                    nodSub.Nodes.Add(nodPlaceholder)
                End If
            End If
        Next

        Return True
LocalErrorHandler: 
        Return False

    End Function
    ''' <summary>
    ''' Adds a "Personal" folder with one site node per user of the web who has a personal path
    ''' according to ServerClass. The folder is attached on the first such user only.
    ''' </summary>
    Private Function AddPersonalSites(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim xmlNode2 As System.Xml.XmlNode
        Dim ipos As Integer
        Dim nodPersonal As TreeNode
        Dim nodSub As TreeNode
        Dim nodPlaceholder As TreeNode
        Dim stTitle As String
        Dim stPersonalPath As String
        Dim i As Integer
        'サービス　エリアのユーザーコレクション取得

        nodPersonal = New TreeNode("Personal", 3, 3)
        nodPersonal.Tag = "/personal/"
        i = 0

        Dim usergrpservice As New UserGrpService.UserGroup
        Dim xmlNodeUsers As System.Xml.XmlNode

        usergrpservice.Url = nodParent.Tag & "/_vti_bin/UserGroup.asmx"
        usergrpservice.Credentials = Me.ServerClass.NetCredentials
        usergrpservice.PreAuthenticate = True
        ' The reply's first child element holds one child element per user.
        xmlNodeUsers = usergrpservice.GetAllUserCollectionFromWeb
        xmlNode2 = xmlNodeUsers.SelectSingleNode("*")
        xmlNodeList = xmlNode2.SelectNodes("*")

        For Each xmlNode2 In xmlNodeList
            stTitle = xmlNode2.Attributes.ItemOf("Name").Value
            ' Users with no personal path are skipped and do not count toward adding the folder.
            stPersonalPath = Me.ServerClass.GetPersonalPath(xmlNode2.Attributes.ItemOf("LoginName").Value)
            If stPersonalPath = "" Then
                Continue For
            End If

            If i = 0 Then
                nodParent.Nodes.Add(nodPersonal)
            End If
            i = i + 1

            ipos = InStr(stTitle, "\")
            If ipos > 0 Then
                stTitle = Mid(stTitle, ipos + 1)
            End If

            ' Drops a suffix starting at "@", so "user1@d" becomes "user1".
            ipos = InStr(stTitle, "@")
            If ipos > 0 Then
                stTitle = Strings.Left(stTitle, ipos - 1)
            End If

            nodSub = New TreeNode(stTitle, 2, 2)
            nodSub.Tag = stPersonalPath
            nodSub.ToolTipText = nodSub.Tag

            nodPersonal.Nodes.Add(nodSub)

            nodPlaceholder = New TreeNode("", 0, 0)
            nodSub.Nodes.Add(nodPlaceholder)
        Next

        Return True
LocalErrorHandler: 
        Return False
    End Function

    ''' <summary>
    ''' Replaces a site's placeholder with its child webs. Every child gets a plain placeholder, so
    ''' expansion can repeat to any depth.
    ''' </summary>
    Private Function AddSubSites(ByRef nodParent As TreeNode) As Boolean
        On Error GoTo LocalErrorHandler

        Dim webService As New WebsService.Webs
        Dim xmlWeb As System.Xml.XmlNode
        Dim xmlWebs As System.Xml.XmlNodeList
        Dim nodSub As TreeNode
        Dim nodPlaceholder As TreeNode
        Dim stTitle As String
        Dim webURL As System.Uri

        ' Clearing first removes the placeholder. If the request below fails, the node is left
        ' with no children.
        nodParent.Nodes.Clear()

        ' The Tag is a server-relative path such as "/sites/t", so the host is put in front to
        ' form the endpoint.
        webService.Url = Me.ServerClass.MakeUrlHost() & nodParent.Tag & "/_vti_bin/Webs.asmx"
        webService.Credentials = Me.ServerClass.NetCredentials
        webService.PreAuthenticate = True
        xmlWeb = webService.GetWebCollection
        xmlWebs = xmlWeb.SelectNodes("*")
        For Each xmlWeb In xmlWebs

            stTitle = xmlWeb.Attributes.ItemOf("Title").Value
            nodSub = New TreeNode(stTitle, 2, 2)
            webURL = New System.Uri(xmlWeb.Attributes.ItemOf("Url").Value)

            nodSub.Tag = webURL.LocalPath
            nodSub.ToolTipText = nodSub.Tag
            nodParent.Nodes.Add(nodSub)

            nodPlaceholder = New TreeNode("", 0, 0)
            nodSub.Nodes.Add(nodPlaceholder)
        Next

        Return True
LocalErrorHandler: 
        Return False
    End Function

End Class
