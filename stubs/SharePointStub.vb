' SharePointStub: the stand-in for the SharePoint server that the connector stores scans on.
' SharePoint and the connector's own web service can't be had here, so this small HTTP server
' answers the SOAP calls that the connector makes, and no others: ScandAllConnService.asmx (the
' connector's service), lists.asmx, Webs.asmx, UserGroup.asmx, and AreaService.asmx where the data
' holds areas (elsewhere that address is not found).
' It listens on http://127.0.0.1:PORT/ only and keeps everything in DATAFOLDER: server.xml holds the
' function level, users, areas, webs, libraries with their fields, folders, files with their
' versions, check-outs and check-in properties; content/ holds the stored bytes. Every change is
' written back there. The caller is the user named by HTTP Basic authentication; no password is
' checked.
' Usage: mono SharePointStub.exe PORT DATAFOLDER
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq
Imports <xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">
Imports <xmlns:rs="urn:schemas-microsoft-com:rowset">
Imports <xmlns:z="#RowsetSchema">

Module SharePointStub
    ReadOnly ConnNs As XNamespace = "http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService"
    ReadOnly SoapNs As XNamespace = "http://schemas.microsoft.com/sharepoint/soap/"
    ReadOnly DirectoryNs As XNamespace = "http://schemas.microsoft.com/sharepoint/soap/directory/"
    ReadOnly AreaNs As XNamespace = "http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/"

    Dim dataFolder As String
    Dim server As XElement
    Dim caller As String
    Dim host As String

    Sub Main(ByVal args As String())
        dataFolder = args(1)
        server = XElement.Load(Path.Combine(dataFolder, "server.xml"))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("SharePoint stand-in on http://127.0.0.1:" & args(0) & "/ with " & dataFolder)
        Do
            Dim context = listener.GetContext()
            Try
                Handle(context)
            Catch ex As Exception
                Reply(context, 500, Fault(ex.Message))
            End Try
        Loop
    End Sub

    Sub Handle(ByVal context As HttpListenerContext)
        Dim body = New StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd()
        Dim auth = context.Request.Headers("Authorization")
        If auth Is Nothing OrElse Not auth.StartsWith("Basic ") Then
            context.Response.AddHeader("WWW-Authenticate", "Basic realm=""SharePoint""")
            Reply(context, 401, Nothing)
            Return
        End If
        caller = Encoding.UTF8.GetString(Convert.FromBase64String(auth.Substring(6))).Split(":"c)(0)
        host = "http://" & context.Request.Url.Authority

        ' WEBPATH/_vti_bin/SERVICE.asmx: the call is made on the web at WEBPATH.
        Dim requestPath = Uri.UnescapeDataString(context.Request.Url.AbsolutePath)
        Dim at = requestPath.IndexOf("/_vti_bin/", StringComparison.OrdinalIgnoreCase)
        Dim web = If(at < 0, Nothing, Find(requestPath.Substring(0, at), "Web"))
        If web Is Nothing OrElse
                (requestPath.EndsWith("/AreaService.asmx", StringComparison.OrdinalIgnoreCase) AndAlso Not server.<Area>.Any()) Then
            Reply(context, 404, Nothing)
            Return
        End If
        Dim limit = CLng(If(server.@MaxRequestLength, "0"))
        If limit > 0 AndAlso body.Length > limit Then Throw New ArgumentException("Maximum request length exceeded.")
        Reply(context, 200, Envelope(Answer(XElement.Parse(body).<soap:Body>.Elements().First(), web)))
    End Sub

    ' The response element to one call, made on the given web.
    Function Answer(ByVal request As XElement, ByVal web As XElement) As XElement
        Dim op = request.Name.LocalName
        Dim arg = Function(name As String) request.Elements().Where(Function(e) e.Name.LocalName = name).Select(Function(e) e.Value).FirstOrDefault()
        Dim doc As XElement
        Select Case op
            Case "webSendSignal"
                Return Result(ConnNs, op, True)
            Case "webSendFunctionLevel"
                Return Result(ConnNs, op, CInt(server.@FunctionLevel))
            Case "webFolderExist"
                Return Result(ConnNs, op, If(IsFolder(Find(arg("strInFolderUrl"))), 1, 0))
            Case "webFileStatus"
                doc = Find(arg("strInFileUrl"), "File")
                Return Result(ConnNs, op, If(doc Is Nothing, -1, If(doc.@CheckedOutBy = "", 0, 2)))
            Case "webGetFileCheckOutBy"
                doc = Find(arg("strInFileUrl"), "File")
                Return Result(ConnNs, op, If(doc Is Nothing, "", doc.@CheckedOutBy))
            Case "webCheckOut"
                doc = Find(arg("strOutFile"), "File")
                If doc Is Nothing Then Return Result(ConnNs, op, -3)
                If doc.@CheckedOutBy <> "" Then Return Result(ConnNs, op, -2)
                doc.@CheckedOutBy = caller
                Save()
                Return Result(ConnNs, op, 0)
            Case "webCheckIn"
                doc = Find(arg("strInFileUrl"), "File")
                If doc Is Nothing Then Return Result(ConnNs, op, -3)
                If Not String.Equals(doc.@CheckedOutBy, caller, StringComparison.OrdinalIgnoreCase) Then Return Result(ConnNs, op, -2)
                doc.@Title = arg("strTitle")
                doc.@Keywords = arg("strKeywords")
                doc.@Description = arg("strDescription")
                doc.@CheckedOutBy = Nothing
                AddVersion(doc, IO.File.ReadAllBytes(ContentPath(doc.<Version>.Last())), arg("strCheckInComment"))
                Return Result(ConnNs, op, 0)
            Case "Publish"
                doc = Find(arg("strFileUrl"), "File")
                If doc Is Nothing Then Return Result(ConnNs, op, -3)
                If doc.@CheckedOutBy <> "" Then Return Result(ConnNs, op, -2)
                doc.<Version>.Last().@Published = "true"
                Save()
                Return Result(ConnNs, op, 0)
            Case "webAddFile"
                Return Result(ConnNs, op, Store(arg("strFileFullUrl"), Convert.FromBase64String(arg("byteContext"))))
            Case "webSendData"
                ' Mode 0 starts a temporary file and names it, 1 adds a piece, 2 adds the last.
                Dim tmpName = If(arg("sendMode") = "0", Guid.NewGuid().ToString("N") & ".tmp", arg("tmpFileName"))
                Directory.CreateDirectory(Path.Combine(dataFolder, "tmp"))
                Using piece As New FileStream(Path.Combine(dataFolder, "tmp", tmpName), FileMode.Append)
                    Dim bytes = Convert.FromBase64String(arg("byteContext"))
                    piece.Write(bytes, 0, bytes.Length)
                End Using
                Return Result(ConnNs, op, 0, New XElement(ConnNs + "tmpFileName", tmpName))
            Case "webAddFile2"
                Dim tmpPath = Path.Combine(dataFolder, "tmp", arg("tmpFileName"))
                Dim stored = Store(arg("strFileFullUrl"), IO.File.ReadAllBytes(tmpPath))
                IO.File.Delete(tmpPath)
                Return Result(ConnNs, op, stored)
            Case "webGetFieldList"
                Dim library = Find(Parent(arg("strInFileUrl")))?.AncestorsAndSelf("Library").FirstOrDefault()
                Return Result(ConnNs, op, If(library Is Nothing, -1, library.<Field>.Count()))
            Case "webGetVersionID"
                doc = Find(arg("strInFileUrl"), "File")
                Return Result(ConnNs, op, If(doc Is Nothing, -1, CInt(doc.<Version>.Last().@ID)))
            Case "webDeleteVersions"
                doc = Find(arg("strInFileUrl"), "File")
                If doc Is Nothing Then Return Result(ConnNs, op, False)
                Dim first = CInt(arg("nVerStart")), last = CInt(arg("nVerEnd"))
                ' The current version stays.
                For Each version In doc.<Version>.Take(doc.<Version>.Count() - 1).Where(Function(v) CInt(v.@ID) >= first AndAlso CInt(v.@ID) <= last).ToList()
                    IO.File.Delete(ContentPath(version))
                    version.Remove()
                Next
                Save()
                Return Result(ConnNs, op, True)
            Case "webPersonalPath"
                Dim account = arg("userAccount")
                Dim user = account.Substring(account.IndexOf("\") + 1).Split("@"c)(0)
                Return Result(ConnNs, op, If(Find("/personal/" & user, "Web")?.@Path, ""))
            Case "webGetLoginUser"
                If Find(arg("strUrl"), "Web") Is Nothing Then Throw New ArgumentException("No web at " & arg("strUrl"))
                Return Result(ConnNs, op, caller)
            ' Every list reported here is a document library with BaseType 1 and only Title,
            ' DefaultViewUrl, BaseType and Hidden. SharePoint's Lists service returns every list
            ' of the web, each with many more attributes, such as its ID.
            Case "GetListCollection"
                Return Result(SoapNs, op, <Lists><%= From library In web.<Library> Select
                    <List Title=<%= library.@Title %> DefaultViewUrl=<%= web.@Path & "/" & library.@Url & "/Forms/AllItems.aspx" %>
                        BaseType="1" Hidden=<%= If(library.@Hidden, "False") %>/> %></Lists>)
            Case "GetListItems"
                Dim rows As IEnumerable(Of XElement)
                If web.@Path.Equals("/SiteDirectory", StringComparison.OrdinalIgnoreCase) Then
                    ' The site directory lists each site collection under /sites/.
                    rows = From site In server.<Web> Where site.@Path.Split("/"c).Length = 3 AndAlso site.@Path.StartsWith("/sites/", StringComparison.OrdinalIgnoreCase)
                           Select <z:row ows_SiteTitle=<%= site.@Title %> ows_SiteURL=<%= host & site.@Path %>/>
                Else
                    ' The folder comes from any element named Folder anywhere in the request, and
                    ' listName, the query, the view fields and the row limit are ignored.
                    ' SharePoint's GetListItems picks the list by listName and honours those
                    ' arguments.
                    Dim folderUrl = request.Descendants().Where(Function(e) e.Name.LocalName = "Folder").Select(Function(e) e.Value).FirstOrDefault()
                    Dim folder = Find(folderUrl)
                    ' Row IDs here are positions in the folder, counted from 1 in stored order, so
                    ' they shift when items are added or removed. SharePoint gives each row the
                    ' fixed ID of its list item.
                    rows = If(Not IsFolder(folder), Enumerable.Empty(Of XElement)(), folder.Elements().Where(Function(e) e.Name = "Folder" OrElse e.Name = "File").Select(
                        Function(e, i) <z:row ows_ID=<%= i + 1 %> ows_FSObjType=<%= i + 1 & ";#" & If(e.Name = "Folder", 1, 0) %>
                                           ows_FileLeafRef=<%= i + 1 & ";#" & e.@Name %> ows_FileRef=<%= i + 1 & ";#" & folderUrl & "/" & e.@Name %>/>))
                End If
                Return Result(SoapNs, op, <listitems><rs:data ItemCount=<%= rows.Count() %>><%= rows %></rs:data></listitems>)
            Case "GetWeb"
                Dim target = If(arg("webUrl") = ".", web, Find(arg("webUrl"), "Web"))
                If target Is Nothing Then Throw New ArgumentException("No web at " & arg("webUrl"))
                Return Result(SoapNs, op, WebEntry(target))
            Case "GetWebCollection"
                Return Result(SoapNs, op, <Webs><%= From subWeb In server.<Web>
                                                    Where subWeb.@Path.StartsWith(web.@Path & "/") AndAlso Not subWeb.@Path.Substring(web.@Path.Length + 1).Contains("/")
                                                    Select WebEntry(subWeb) %></Webs>)
            Case "GetAllUserCollectionFromWeb"
                ' Each user carries only Name and LoginName. SharePoint's UserGroup service also
                ' gives ID, Sid, Email, Notes, IsSiteAdmin and IsDomainGroup.
                Return Result(DirectoryNs, op, <GetAllUserCollectionFromWeb><Users><%= From user In server.<User> Select
                    <User Name=<%= user.@Name %> LoginName=<%= user.@LoginName %>/> %></Users></GetAllUserCollectionFromWeb>)
            Case "GetHomeAreaID"
                Return Result(AreaNs, op, New Guid(server.<Area>.First(Function(a) a.@Home = "true").@ID))
            Case "GetSitesDirectoryAreaID"
                Return Result(AreaNs, op, New Guid(server.<Area>.First(Function(a) a.@SitesDirectory = "true").@ID))
            Case "GetAreaData"
                Dim area = server.<Area>.First(Function(a) New Guid(a.@ID) = New Guid(arg("AreaID")))
                Return Result(AreaNs, op, {New XElement(AreaNs + "AreaName", area.@Name), New XElement(AreaNs + "WebUrl", area.@WebUrl),
                                           New XElement(AreaNs + "System", If(area.@System, "false"))})
            Case "GetSubAreas"
                Return Result(AreaNs, op, From area In server.<Area> Where area.@Parent IsNot Nothing AndAlso New Guid(area.@Parent) = New Guid(arg("ParentID"))
                                          Select New XElement(AreaNs + "guid", area.@ID))
        End Select
        Throw New ArgumentException("Unknown call " & op)
    End Function

    Function Result(ByVal ns As XNamespace, ByVal op As String, ByVal value As Object, ByVal ParamArray more As XElement()) As XElement
        Return New XElement(ns + (op & "Response"), New XElement(ns + (op & "Result"), value), more)
    End Function

    Function WebEntry(ByVal web As XElement) As XElement
        Return <Web Title=<%= web.@Title %> Url=<%= host & web.@Path %>/>
    End Function

    ' The Web, Library, Folder or File that a full URL or a path names, or Nothing; where a kind is
    ' given, only an element of that kind. The walk starts at the web with the longest path that
    ' begins it; libraries go by Url, the rest by Name.
    Function Find(ByVal url As String, Optional ByVal kind As String = Nothing) As XElement
        If url Is Nothing Then Return Nothing
        Dim target = If(url.Contains("://"), New Uri(url).LocalPath, url).TrimEnd("/"c)
        Dim node = server.<Web>.Where(Function(w) target.Equals(w.@Path, StringComparison.OrdinalIgnoreCase) OrElse
                                                  target.StartsWith(w.@Path & "/", StringComparison.OrdinalIgnoreCase)).
                                OrderByDescending(Function(w) w.@Path.Length).FirstOrDefault()
        If node Is Nothing Then Return Nothing
        For Each part In target.Substring(node.@Path.Length).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            node = node.Elements().FirstOrDefault(Function(e) part.Equals(If(e.Name = "Library", e.@Url, If(e.Name = "Folder" OrElse e.Name = "File", e.@Name, Nothing)), StringComparison.OrdinalIgnoreCase))
            If node Is Nothing Then Return Nothing
        Next
        Return If(kind Is Nothing OrElse node.Name = kind, node, Nothing)
    End Function

    Function IsFolder(ByVal node As XElement) As Boolean
        Return node IsNot Nothing AndAlso (node.Name = "Library" OrElse node.Name = "Folder")
    End Function

    Function Parent(ByVal url As String) As String
        Return url.Substring(0, url.TrimEnd("/"c).LastIndexOf("/"c))
    End Function

    ' Stores bytes as the new version of the file at a URL, making the file where there is none.
    ' -2 where its library or folder is missing.
    Function Store(ByVal url As String, ByVal content As Byte()) As Integer
        Dim folder = Find(Parent(url))
        If Not IsFolder(folder) Then Return -2
        Dim name = url.Substring(url.LastIndexOf("/"c) + 1)
        Dim doc = folder.<File>.FirstOrDefault(Function(f) name.Equals(f.@Name, StringComparison.OrdinalIgnoreCase))
        If doc Is Nothing Then
            doc = <File Name=<%= name %>/>
            folder.Add(doc)
        End If
        AddVersion(doc, content, "")
        Return 0
    End Function

    Sub AddVersion(ByVal doc As XElement, ByVal content As Byte(), ByVal comment As String)
        Dim id = If(doc.<Version>.Any(), doc.<Version>.Max(Function(v) CInt(v.@ID)), 0) + 1
        Dim version = <Version ID=<%= id %> Content=<%= Guid.NewGuid().ToString("N") & ".bin" %> Comment=<%= If(comment, "") %>/>
        Directory.CreateDirectory(Path.Combine(dataFolder, "content"))
        IO.File.WriteAllBytes(ContentPath(version), content)
        doc.Add(version)
        Save()
    End Sub

    Function ContentPath(ByVal version As XElement) As String
        Return Path.Combine(dataFolder, "content", version.@Content)
    End Function

    Sub Save()
        server.Save(Path.Combine(dataFolder, "server.xml"))
    End Sub

    Function Envelope(ByVal content As XElement) As String
        Return <soap:Envelope><soap:Body><%= content %></soap:Body></soap:Envelope>.ToString(SaveOptions.DisableFormatting)
    End Function

    Function Fault(ByVal message As String) As String
        Return Envelope(<soap:Fault><faultcode>soap:Server</faultcode><faultstring><%= message %></faultstring></soap:Fault>)
    End Function

    Sub Reply(ByVal context As HttpListenerContext, ByVal status As Integer, ByVal text As String)
        context.Response.StatusCode = status
        If text IsNot Nothing Then
            Dim bytes = Encoding.UTF8.GetBytes(text)
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        End If
        context.Response.Close()
    End Sub
End Module
