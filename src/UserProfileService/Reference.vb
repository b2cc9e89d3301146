' Wraps a user profile SOAP service in a client whose operations each come in three call styles: a
' blocking method, a Begin/End pair and an event-based Async method. Blocking and Begin/End calls
' go through Invoke, BeginInvoke and EndInvoke and cast element 0 of the returned array. Async
' calls pass a lazily created SendOrPostCallback to InvokeAsync, and that callback raises the
' matching Completed event with a completion-arguments object. The constructor, the shadowed Url
' and UseDefaultCredentials properties and a private flag together turn default credentials on for
' localhost endpoints on port 1024 or higher, and off again when the URL moves elsewhere, unless
' they were set explicitly. GetUserProfileByIndexResult and PropertyData are plain serializable
' holders filled by the XML serializer.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UserProfileService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UserProfileServiceSoap", [Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService")>  _
    Public Class UserProfileService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback delegates cached per operation; each stays Nothing until the first Async call
        ''' for that operation creates it, and is reused afterwards.
        ''' </summary>
        Private GetUserProfileByIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserProfileByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserProfileByGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserProfileSchemaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once default credentials count as chosen by a caller; while it is False, the Url
        ''' setter may switch them off when leaving a local endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint address is read from application settings, using the setting name as it
            ' stands.
            Me.Url = My.MySettings.Default.ScandAllSPSConnector_UserProfileService_UserProfileService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Order matters here: assigning through the shadowed property marks the value as
                ' explicit, so the next line resets the flag to False, recording that the
                ' constructor made this choice and leaving the Url setter free to undo it.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set True, so later URL changes never alter
                ' credentials automatically.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Checks MyBase.Url before it is replaced. Credentials drop to False only when
                ' moving from a local endpoint to a non-local one while the flag is still False.
                ' Example: moving from localhost on port 8080 to a remote host on port 80 turns
                ' them off; the reverse move changes nothing.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through the
                    ' shadowed setter would mark the value as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, marks the choice as explicit and
                ' stops the Url setter from overriding it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when the matching Async call finishes, on the context InvokeAsync captured;
        ''' handlers receive error, cancellation and user state through the arguments object.
        ''' </summary>
        Public Event GetUserProfileByIndexCompleted As GetUserProfileByIndexCompletedEventHandler
        
        Public Event GetUserProfileByNameCompleted As GetUserProfileByNameCompletedEventHandler
        
        Public Event GetUserProfileByGuidCompleted As GetUserProfileByGuidCompletedEventHandler
        
        Public Event GetUserProfileSchemaCompleted As GetUserProfileSchemaCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/UserProfileService/GetUserP"& _ 
            "rofileByIndex", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserProfileByIndex(ByVal index As Integer) As GetUserProfileByIndexResult
            ' The integer is sent as the single request parameter; element 0 of the returned array
            ' holds the deserialized result object.
            Dim results() As Object = Me.Invoke("GetUserProfileByIndex", New Object() {index})
            Return CType(results(0),GetUserProfileByIndexResult)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. Pass the returned IAsyncResult to
        ''' EndGetUserProfileByIndex, which waits if the call is still running and rethrows any
        ''' fault.
        ''' </summary>
        Public Function BeginGetUserProfileByIndex(ByVal index As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserProfileByIndex", New Object() {index}, callback, asyncState)
        End Function
        
        Public Function EndGetUserProfileByIndex(ByVal asyncResult As System.IAsyncResult) As GetUserProfileByIndexResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetUserProfileByIndexResult)
        End Function
        
        Public Overloads Sub GetUserProfileByIndexAsync(ByVal index As Integer)
            ' Forwards Nothing as the user state, so a handler cannot tell this call apart from
            ' other calls made without state.
            Me.GetUserProfileByIndexAsync(index, Nothing)
        End Sub
        
        Public Overloads Sub GetUserProfileByIndexAsync(ByVal index As Integer, ByVal userState As Object)
            ' Creates the completion callback on first use and keeps it in the field, so later
            ' calls reuse one delegate.
            If (Me.GetUserProfileByIndexOperationCompleted Is Nothing) Then
                Me.GetUserProfileByIndexOperationCompleted = AddressOf Me.OnGetUserProfileByIndexOperationCompleted
            End If
            ' InvokeAsync returns at once; when the response arrives, the cached callback runs
            ' with an InvokeCompletedEventArgs.
            Me.InvokeAsync("GetUserProfileByIndex", New Object() {index}, Me.GetUserProfileByIndexOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserProfileByIndexOperationCompleted(ByVal arg As Object)
            ' Reads the event's backing field, so the arguments object is only built when at least
            ' one handler is attached.
            If (Not (Me.GetUserProfileByIndexCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs, whose Results,
                ' Error, Cancelled and UserState are copied into the typed arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserProfileByIndexCompleted(Me, New GetUserProfileByIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/UserProfileService/GetUserP"& _ 
            "rofileByName", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserProfileByName(ByVal AccountName As String) As PropertyData()
            ' The account name is passed through unchanged; a SOAP fault from the service surfaces
            ' as a SoapException thrown by Invoke.
            Dim results() As Object = Me.Invoke("GetUserProfileByName", New Object() {AccountName})
            Return CType(results(0),PropertyData())
        End Function
        
        Public Function BeginGetUserProfileByName(ByVal AccountName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserProfileByName", New Object() {AccountName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call started by BeginGetUserProfileByName completes, then casts element
        ''' 0 to a PropertyData array.
        ''' </summary>
        Public Function EndGetUserProfileByName(ByVal asyncResult As System.IAsyncResult) As PropertyData()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PropertyData())
        End Function
        
        Public Overloads Sub GetUserProfileByNameAsync(ByVal AccountName As String)
            Me.GetUserProfileByNameAsync(AccountName, Nothing)
        End Sub
        
        Public Overloads Sub GetUserProfileByNameAsync(ByVal AccountName As String, ByVal userState As Object)
            If (Me.GetUserProfileByNameOperationCompleted Is Nothing) Then
                Me.GetUserProfileByNameOperationCompleted = AddressOf Me.OnGetUserProfileByNameOperationCompleted
            End If
            ' Each call supplies its own userState; passing the same object to CancelAsync later
            ' targets that call.
            Me.InvokeAsync("GetUserProfileByName", New Object() {AccountName}, Me.GetUserProfileByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserProfileByNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserProfileByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserProfileByNameCompleted(Me, New GetUserProfileByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/UserProfileService/GetUserP"& _ 
            "rofileByGuid", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserProfileByGuid(ByVal guid As System.Guid) As PropertyData()
            ' The Guid is written by the XML serializer in its standard string form as the single
            ' parameter.
            Dim results() As Object = Me.Invoke("GetUserProfileByGuid", New Object() {guid})
            Return CType(results(0),PropertyData())
        End Function
        
        Public Function BeginGetUserProfileByGuid(ByVal guid As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserProfileByGuid", New Object() {guid}, callback, asyncState)
        End Function
        
        Public Function EndGetUserProfileByGuid(ByVal asyncResult As System.IAsyncResult) As PropertyData()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PropertyData())
        End Function
        
        Public Overloads Sub GetUserProfileByGuidAsync(ByVal guid As System.Guid)
            Me.GetUserProfileByGuidAsync(guid, Nothing)
        End Sub
        
        Public Overloads Sub GetUserProfileByGuidAsync(ByVal guid As System.Guid, ByVal userState As Object)
            If (Me.GetUserProfileByGuidOperationCompleted Is Nothing) Then
                Me.GetUserProfileByGuidOperationCompleted = AddressOf Me.OnGetUserProfileByGuidOperationCompleted
            End If
            ' Same lazy callback pattern as the other Async methods; completion is reported only
            ' through GetUserProfileByGuidCompleted.
            Me.InvokeAsync("GetUserProfileByGuid", New Object() {guid}, Me.GetUserProfileByGuidOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserProfileByGuidOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserProfileByGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserProfileByGuidCompleted(Me, New GetUserProfileByGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/UserProfileService/GetUserP"& _ 
            "rofileSchema", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserProfileSchema() As PropertyInfo()
            ' New Object(-1) {} is an empty argument array, so the request carries no parameters.
            Dim results() As Object = Me.Invoke("GetUserProfileSchema", New Object(-1) {})
            Return CType(results(0),PropertyInfo())
        End Function
        
        Public Function BeginGetUserProfileSchema(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserProfileSchema", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetUserProfileSchema(ByVal asyncResult As System.IAsyncResult) As PropertyInfo()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' EndInvoke rethrows any fault from the call, so the cast only runs on a completed
            ' response.
            Return CType(results(0),PropertyInfo())
        End Function
        
        Public Overloads Sub GetUserProfileSchemaAsync()
            Me.GetUserProfileSchemaAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetUserProfileSchemaAsync(ByVal userState As Object)
            If (Me.GetUserProfileSchemaOperationCompleted Is Nothing) Then
                Me.GetUserProfileSchemaOperationCompleted = AddressOf Me.OnGetUserProfileSchemaOperationCompleted
            End If
            Me.InvokeAsync("GetUserProfileSchema", New Object(-1) {}, Me.GetUserProfileSchemaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserProfileSchemaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserProfileSchemaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should check Error and Cancelled before reading the result from these
                ' arguments.
                RaiseEvent GetUserProfileSchemaCompleted(Me, New GetUserProfileSchemaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes the userState given to an Async overload on to the base class, which looks up
            ' and aborts the pending call started with that object.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when it parses as a Uri whose host is localhost, in any
        ''' letter case, and whose port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing or the empty string counts as not local, so it never reaches the Uri
                ' constructor.
                Return false
            End If
            ' A relative or malformed string makes the Uri constructor throw UriFormatException,
            ' which escapes to the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 8080 returns True; localhost on the default port 80, or
            ' any other host on port 8080, returns False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService")>  _
    Public Class GetUserProfileByIndexResult
        
        ''' <summary>
        ''' Plain get/set pairs with no checks, so the XML serializer can create the object and fill
        ''' NextValue and UserProfile from the response.
        ''' </summary>
        Private nextValueField As String
        
        Private userProfileField() As PropertyData
        
        Public Property NextValue() As String
            Get
                Return Me.nextValueField
            End Get
            Set
                Me.nextValueField = value
            End Set
        End Property
        
        Public Property UserProfile() As PropertyData()
            Get
                Return Me.userProfileField
            End Get
            Set
                Me.userProfileField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService")>  _
    Public Class PropertyData
        
        ''' <summary>
        ''' Name and Value hold the text exactly as deserialized; no conversion or validation
        ''' happens in this class.
        ''' </summary>
        Private nameField As String
        
        Private valueField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUserProfileByIndexCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserProfileByIndexCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUserProfileByNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserProfileByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUserProfileByGuidCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserProfileByGuidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUserProfileSchemaCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserProfileSchemaCompletedEventArgs)
    
End Namespace
