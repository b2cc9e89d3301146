' Client proxy for a web service that turns page URLs into web URLs, lists webs, sub-webs and list
' templates, and returns web details as XML. Each operation is offered three ways: a blocking call
' through Invoke, a Begin/End pair over BeginInvoke and EndInvoke, and a pair of ...Async
' overloads that go through InvokeAsync and report back by raising a matching ...Completed event.
' Every form takes element 0 of the response's object array as the result. Url and
' UseDefaultCredentials shadow the base properties so that default credentials switched on
' automatically for a localhost endpoint on a high port are switched off again when the URL moves
' elsewhere, unless the caller set them explicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace WebsService

    ''' <summary>
    ''' The binding name and namespace here, together with each method's
    ''' SoapDocumentMethodAttribute, decide the SOAPAction header and the element namespaces sent,
    ''' so the service must agree with them exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebsSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Webs
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each callback delegate is created on the first ...Async call for its operation and
        ''' reused afterwards, so one proxy instance builds it once.
        ''' </summary>
        Private WebUrlFromPageUrlOperationCompleted As System.Threading.SendOrPostCallback

        Private GetAllSubWebCollectionOperationCompleted As System.Threading.SendOrPostCallback

        Private GetListTemplatesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWebOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWebCollectionOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the URL set in the
        ''' constructor was not local. While it is False, moving Url away from a local endpoint
        ''' clears UseDefaultCredentials. Nothing ever sets it back to False, so once True the
        ''' automatic reset never happens again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' This goes through the shadowing Url setter, whose first check looks at the base URL
            ' as it stood before this assignment.
            Me.Url = "http://192.168.168.125/_vti_bin/Webs.asmx"
            ' The fixed URL has an IP literal as its host, not localhost, so the check returns
            ' False and the Else branch runs.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Recording the credentials as automatic lets the Url setter undo them later.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With the flag True the Url setter never clears UseDefaultCredentials for this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows, not Overrides: code holding a reference typed as the base class sets the base
        ''' Url directly and skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. The current URL is local, the credentials were
                ' turned on automatically, and the new URL is not local. For example, moving from
                ' localhost port 8080 to a remote host clears them, while moving from localhost
                ' 8080 to localhost 9090 keeps them. AndAlso short-circuits, so a malformed new
                ' value only reaches the Uri parse, and throws, when the first two conditions
                ' hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly; going through Me.UseDefaultCredentials
                    ' would mark the flag as explicit and stop any later reset.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned after the check because the check needs the old URL in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even of the current value, counts as explicit and turns the
                ' automatic reset off for good.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Each event is raised from the callback passed to InvokeAsync, which the base class runs
        ''' through the synchronization context captured when the call began, so in a UI application
        ''' the handlers run on the calling thread.
        ''' </summary>
        Public Event WebUrlFromPageUrlCompleted As WebUrlFromPageUrlCompletedEventHandler

        Public Event GetAllSubWebCollectionCompleted As GetAllSubWebCollectionCompletedEventHandler

        Public Event GetListTemplatesCompleted As GetListTemplatesCompletedEventHandler

        Public Event GetWebCompleted As GetWebCompletedEventHandler

        Public Event GetWebCollectionCompleted As GetWebCollectionCompletedEventHandler

        ''' <summary>
        ''' Document/literal wrapped: the request is one element named after the operation, with a
        ''' child element per parameter name, here pageUrl.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/WebUrlFromPageUrl", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WebUrlFromPageUrl(ByVal pageUrl As String) As String
            ' Invoke finds this method by the given name to read its SOAP attributes, so the
            ' string must match the method name, and the array must list the arguments in
            ' parameter order. A SOAP fault is thrown here as a SoapException.
            Dim results() As Object = Me.Invoke("WebUrlFromPageUrl", New Object() {pageUrl})
            ' Element 0 is the operation's return value, cast at runtime under Option Strict Off.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Starts the call without blocking; asyncState comes back on the IAsyncResult passed to
        ''' callback.
        ''' </summary>
        Public Function BeginWebUrlFromPageUrl(ByVal pageUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("WebUrlFromPageUrl", New Object() {pageUrl}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must receive the IAsyncResult from the matching Begin call; any fault or transport error
        ''' is thrown here rather than from Begin.
        ''' </summary>
        Public Function EndWebUrlFromPageUrl(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function

        Public Overloads Sub WebUrlFromPageUrlAsync(ByVal pageUrl As String)
            Me.WebUrlFromPageUrlAsync(pageUrl, Nothing)
        End Sub

        ''' <summary>
        ''' The base class tracks pending calls by userState, which is what CancelAsync matches on,
        ''' and it rejects a second pending call with the same non-Nothing state.
        ''' </summary>
        Public Overloads Sub WebUrlFromPageUrlAsync(ByVal pageUrl As String, ByVal userState As Object)
            If (Me.WebUrlFromPageUrlOperationCompleted Is Nothing) Then
                Me.WebUrlFromPageUrlOperationCompleted = AddressOf Me.OnWebUrlFromPageUrlOperationCompleted
            End If
            Me.InvokeAsync("WebUrlFromPageUrl", New Object() {pageUrl}, Me.WebUrlFromPageUrlOperationCompleted, userState)
        End Sub

        Private Sub OnWebUrlFromPageUrlOperationCompleted(ByVal arg As Object)
            ' WebUrlFromPageUrlCompletedEvent is the backing delegate VB creates for the event. It
            ' is Nothing when no handler is attached, and then the response, including any error,
            ' is dropped unseen.
            If (Not (Me.WebUrlFromPageUrlCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs here, so this cast
                ' matches what InvokeAsync delivers.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args defer the result cast to the handler's read of Result, where an
                ' error or cancellation is thrown instead.
                RaiseEvent WebUrlFromPageUrlCompleted(Me, New WebUrlFromPageUrlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetAllSubWebCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllSubWebCollection() As System.Xml.XmlNode
            ' New Object(-1) {} is an empty array (upper bound -1, length 0), since this operation
            ' takes no parameters.
            Dim results() As Object = Me.Invoke("GetAllSubWebCollection", New Object(-1) {})
            ' The result is returned as an XmlNode rather than a typed object, so callers read its
            ' content by XML navigation.
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Function BeginGetAllSubWebCollection(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAllSubWebCollection", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Same contract as EndWebUrlFromPageUrl, with the result cast to XmlNode.
        ''' </summary>
        Public Function EndGetAllSubWebCollection(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub GetAllSubWebCollectionAsync()
            Me.GetAllSubWebCollectionAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Follows the same lazy-delegate and userState rules as WebUrlFromPageUrlAsync.
        ''' </summary>
        Public Overloads Sub GetAllSubWebCollectionAsync(ByVal userState As Object)
            If (Me.GetAllSubWebCollectionOperationCompleted Is Nothing) Then
                Me.GetAllSubWebCollectionOperationCompleted = AddressOf Me.OnGetAllSubWebCollectionOperationCompleted
            End If
            Me.InvokeAsync("GetAllSubWebCollection", New Object(-1) {}, Me.GetAllSubWebCollectionOperationCompleted, userState)
        End Sub

        Private Sub OnGetAllSubWebCollectionOperationCompleted(ByVal arg As Object)
            ' With no subscribers the completion is ignored, as for the other operations.
            If (Not (Me.GetAllSubWebCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllSubWebCollectionCompleted(Me, New GetAllSubWebCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetListTemplates", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListTemplates() As System.Xml.XmlNode
            ' No parameters, so the request body is the bare wrapper element.
            Dim results() As Object = Me.Invoke("GetListTemplates", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Function BeginGetListTemplates(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetListTemplates", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetListTemplates(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub GetListTemplatesAsync()
            Me.GetListTemplatesAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Starts the list-templates call asynchronously; completion arrives through
        ''' GetListTemplatesCompleted.
        ''' </summary>
        Public Overloads Sub GetListTemplatesAsync(ByVal userState As Object)
            If (Me.GetListTemplatesOperationCompleted Is Nothing) Then
                Me.GetListTemplatesOperationCompleted = AddressOf Me.OnGetListTemplatesOperationCompleted
            End If
            Me.InvokeAsync("GetListTemplates", New Object(-1) {}, Me.GetListTemplatesOperationCompleted, userState)
        End Sub

        Private Sub OnGetListTemplatesOperationCompleted(ByVal arg As Object)
            ' The callback is still invoked without subscribers, but no event args are built.
            If (Not (Me.GetListTemplatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListTemplatesCompleted(Me, New GetListTemplatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWeb(ByVal webUrl As String) As System.Xml.XmlNode
            ' The single argument is serialized as the webUrl child element; the name comes from
            ' the parameter.
            Dim results() As Object = Me.Invoke("GetWeb", New Object() {webUrl})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Function BeginGetWeb(ByVal webUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetWeb", New Object() {webUrl}, callback, asyncState)
        End Function

        Public Function EndGetWeb(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub GetWebAsync(ByVal webUrl As String)
            Me.GetWebAsync(webUrl, Nothing)
        End Sub

        ''' <summary>
        ''' Cancelling this call with CancelAsync and the same userState makes the handler see
        ''' Cancelled set.
        ''' </summary>
        Public Overloads Sub GetWebAsync(ByVal webUrl As String, ByVal userState As Object)
            If (Me.GetWebOperationCompleted Is Nothing) Then
                Me.GetWebOperationCompleted = AddressOf Me.OnGetWebOperationCompleted
            End If
            Me.InvokeAsync("GetWeb", New Object() {webUrl}, Me.GetWebOperationCompleted, userState)
        End Sub

        Private Sub OnGetWebOperationCompleted(ByVal arg As Object)
            ' The args are built only when a handler is attached.
            If (Not (Me.GetWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebCompleted(Me, New GetWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetWebCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWebCollection() As System.Xml.XmlNode
            ' Like GetAllSubWebCollection, this sends an empty parameter array.
            Dim results() As Object = Me.Invoke("GetWebCollection", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Function BeginGetWebCollection(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetWebCollection", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetWebCollection(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub GetWebCollectionAsync()
            Me.GetWebCollectionAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Completion arrives through GetWebCollectionCompleted, carrying a
        ''' GetWebCollectionCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetWebCollectionAsync(ByVal userState As Object)
            If (Me.GetWebCollectionOperationCompleted Is Nothing) Then
                Me.GetWebCollectionOperationCompleted = AddressOf Me.OnGetWebCollectionOperationCompleted
            End If
            Me.InvokeAsync("GetWebCollection", New Object(-1) {}, Me.GetWebCollectionOperationCompleted, userState)
        End Sub

        Private Sub OnGetWebCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebCollectionCompleted(Me, New GetWebCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Forwards to the base class, which looks up the pending call started with this userState.
        ''' The completion handler then sees Cancelled True, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Returns True only for a localhost host on port 1024 or above. For example,
        ''' localhost:8080 is True, while localhost:80, or localhost with no port (80 by default for
        ''' http), is False, and so is the loopback address 127.0.0.1.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Returning before parsing keeps New Uri from throwing on an absent URL.
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed URL; nothing here catches it.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host compare ignores case, so LOCALHOST also matches.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Typed wrapper for WebUrlFromPageUrl completion; Result yields the web URL string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WebUrlFromPageUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the other wrappers: throws on error or cancellation before any
                ' cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wrapper whose Result is the XmlNode returned by GetAllSubWebCollection.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAllSubWebCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wrapper whose Result is the XmlNode returned by GetListTemplates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListTemplatesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wrapper whose Result is the XmlNode returned by GetWeb.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wrapper whose Result is the XmlNode returned by GetWebCollection.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWebCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty results array makes this throw IndexOutOfRangeException.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for WebUrlFromPageUrlCompleted; sender is the Webs proxy that made the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub WebUrlFromPageUrlCompletedEventHandler(ByVal sender As Object, ByVal e As WebUrlFromPageUrlCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for GetAllSubWebCollectionCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAllSubWebCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllSubWebCollectionCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for GetListTemplatesCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetListTemplatesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListTemplatesCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for GetWebCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebCompletedEventArgs)

    ''' <summary>
    ''' Handler signature for GetWebCollectionCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetWebCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebCollectionCompletedEventArgs)

End Namespace
