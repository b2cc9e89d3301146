' Client-side SOAP proxy for a remote ScandAllConnService web service: every public operation
' packs its arguments into an object array, passes it under the operation's name to the inherited
' SoapHttpClientProtocol plumbing, and casts slot 0 of the returned array back to the declared
' result type. Each of the seventeen operations comes in three forms: a blocking call through
' Invoke, a Begin/End pair through BeginInvoke and EndInvoke, and an event-based Async call
' through InvokeAsync. The Async form finishes in a private handler that raises the matching
' Completed event, using a completion delegate that is created on first use and cached in a field.
' The constructor, the shadowed Url and UseDefaultCredentials properties and
' IsLocalFileSystemWebService share one flag. Together they record whether default credentials
' were switched on automatically for a localhost endpoint, so that pointing the proxy at another
' host turns them off again.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ScandAllConnService
    
    ''' <summary>
    ''' The binding name here and the namespace in every SoapDocumentMethodAttribute below must
    ''' match the service description, because the SOAPAction header and the XML element namespaces
    ''' of each message are built from them. DebuggerStepThrough makes the debugger step over these
    ''' members, so a breakpoint is needed to stop inside one. DesignerCategory("code") keeps the
    ''' class opening in the code editor rather than a component designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ScandAllConnServiceSoap", [Namespace]:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService")>  _
    Public Class ScandAllConnService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Cached completion callback for webSendSignalAsync. It stays Nothing until the first
        ''' Async call binds it to OnwebSendSignalOperationCompleted, and later calls reuse the same
        ''' delegate. The sixteen fields below follow the same pattern, one per remote operation,
        ''' each bound to its own handler.
        ''' </summary>
        Private webSendSignalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webSendFunctionLevelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webFolderExistOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webFileStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webGetFileCheckOutByOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webCheckInOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webCheckOutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PublishOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webAddFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webSendDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webAddFile2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddFilePropertyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webGetFieldListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webGetVersionIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webDeleteVersionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webPersonalPathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private webGetLoginUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor itself has switched default credentials on for a
        ''' localhost endpoint. It becomes True once a caller assigns UseDefaultCredentials, or at
        ''' once when the starting endpoint is not local. The Url setter reads it to decide whether
        ''' it may undo the automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the starting endpoint through the shadowed Url property, then picks the credential
        ''' mode from that endpoint. The Url setter runs during construction as well, but its first
        ''' test is on the base URL before assignment.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Fixed starting endpoint; assigning Url later goes through the setter below, which
            ' may switch default credentials off.
            Me.Url = "http://abc/_vti_bin/ScandAllConnService.asmx"
            ' IsLocalFileSystemWebService parses the value as a System.Uri, so a malformed string
            ' here would throw from the constructor. For the fixed address above the port is the
            ' http default 80, so the test is False, the Else branch runs and the flag becomes
            ' True.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the line above, which went through the shadowed setter and so set
                ' the flag to True. Clearing it afterwards records that the value was chosen
                ' automatically; swapping the two lines would leave the flag True, and the Url
                ' setter would never undo the choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local starting URL nothing was switched on automatically, so later
                ' Url changes leave UseDefaultCredentials as it is.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of endpoint can undo automatically enabled default
        ''' credentials. Shadows hides rather than overrides, so code holding this object as a
        ''' SoapHttpClientProtocol or another base type sets the base Url directly and skips this
        ''' check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are switched off only when three things hold: the current endpoint
                ' is localhost on port 1024 or above, the constructor enabled them without a
                ' caller choice, and the new endpoint is not such a local address. Example: moving
                ' from localhost on port 8080 to another host clears them. Moving from localhost
                ' port 8080 to localhost port 9090 keeps them. Once a caller has assigned
                ' UseDefaultCredentials, no Url change touches it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag stays False. Because the base
                    ' URL is non-local afterwards, moving back to a localhost address does not
                    ' switch credentials on again; only the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old URL must be tested before this assignment; assigning first would make
                ' the check read the new value as the old one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment through this class is recorded as the
        ''' caller's choice; after that, Url changes no longer alter the setting. As with Url,
        ''' assigning through a base-type reference bypasses the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when a webSendSignalAsync call finishes, whether it succeeded, failed or was
        ''' cancelled; the event arguments carry the error and cancel state with the result. Each
        ''' following event serves its matching Async method the same way. If no handler is
        ''' attached, the outcome of that call is dropped without notice.
        ''' </summary>
        Public Event webSendSignalCompleted As webSendSignalCompletedEventHandler
        
        Public Event webSendFunctionLevelCompleted As webSendFunctionLevelCompletedEventHandler
        
        Public Event webFolderExistCompleted As webFolderExistCompletedEventHandler
        
        Public Event webFileStatusCompleted As webFileStatusCompletedEventHandler
        
        Public Event webGetFileCheckOutByCompleted As webGetFileCheckOutByCompletedEventHandler
        
        Public Event webCheckInCompleted As webCheckInCompletedEventHandler
        
        Public Event webCheckOutCompleted As webCheckOutCompletedEventHandler
        
        Public Event PublishCompleted As PublishCompletedEventHandler
        
        Public Event webAddFileCompleted As webAddFileCompletedEventHandler
        
        Public Event webSendDataCompleted As webSendDataCompletedEventHandler
        
        Public Event webAddFile2Completed As webAddFile2CompletedEventHandler
        
        Public Event AddFilePropertyCompleted As AddFilePropertyCompletedEventHandler
        
        Public Event webGetFieldListCompleted As webGetFieldListCompletedEventHandler
        
        Public Event webGetVersionIDCompleted As webGetVersionIDCompletedEventHandler
        
        Public Event webDeleteVersionsCompleted As webDeleteVersionsCompletedEventHandler
        
        Public Event webPersonalPathCompleted As webPersonalPathCompletedEventHandler
        
        Public Event webGetLoginUserCompleted As webGetLoginUserCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call with no arguments. Literal use with Wrapped parameter style means the SOAP
        ''' body holds one element named after the operation, in the service namespace, with one
        ''' child per parameter (here none). The first attribute argument is sent as the SOAPAction
        ''' header. A SOAP fault or transport error surfaces as an exception from Invoke, not as a
        ''' return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webSendSignal", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webSendSignal() As Boolean
            ' New Object(-1) {} is a zero-length array, the argument list for an operation without
            ' parameters. Invoke returns the return value in slot 0, followed by any ByRef values.
            Dim results() As Object = Me.Invoke("webSendSignal", New Object(-1) {})
            ' Option Strict Off lets the Object in slot 0 be narrowed with CType. If the server
            ' answered with a value that cannot convert to Boolean, the cast throws here rather
            ' than inside Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the response arrives,
        ''' and asyncState comes back through IAsyncResult.AsyncState. The result is only obtained
        ''' by passing the returned IAsyncResult to EndwebSendSignal.
        ''' </summary>
        Public Function BeginwebSendSignal(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webSendSignal", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BeginwebSendSignal on this proxy. EndInvoke
        ''' waits for the call to complete and rethrows any fault or transport error before slot 0
        ''' is read.
        ''' </summary>
        Public Function EndwebSendSignal(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state, so a handler cannot tell
        ''' this call apart from other calls started the same way.
        ''' </summary>
        Public Overloads Sub webSendSignalAsync()
            Me.webSendSignalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based form: the request runs in the background and its outcome is reported through
        ''' webSendSignalCompleted instead of a return value. userState is handed back in the event
        ''' arguments and is the value CancelAsync takes to identify this call.
        ''' </summary>
        Public Overloads Sub webSendSignalAsync(ByVal userState As Object)
            ' Binds the completion delegate on first use and keeps it, so repeated Async calls do
            ' not create a new delegate each time.
            If (Me.webSendSignalOperationCompleted Is Nothing) Then
                Me.webSendSignalOperationCompleted = AddressOf Me.OnwebSendSignalOperationCompleted
            End If
            ' InvokeAsync invokes the cached callback with an InvokeCompletedEventArgs once the
            ' response, an error or a cancellation arrives.
            Me.InvokeAsync("webSendSignal", New Object(-1) {}, Me.webSendSignalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion report into the public event. The argument comes from
        ''' InvokeAsync as an InvokeCompletedEventArgs, and its Results, Error, Cancelled and
        ''' UserState are passed through unchanged.
        ''' </summary>
        Private Sub OnwebSendSignalOperationCompleted(ByVal arg As Object)
            ' webSendSignalCompletedEvent is the hidden delegate field that Visual Basic creates
            ' for the event. Testing it for Nothing skips building event arguments when nobody is
            ' listening, which also discards that call's result.
            If (Not (Me.webSendSignalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webSendSignalCompleted(Me, New webSendSignalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as webSendSignal, but the single result is an Integer; this side attaches
        ''' no meaning to its values and passes them straight to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webSendFunctionLevel", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webSendFunctionLevel() As Integer
            Dim results() As Object = Me.Invoke("webSendFunctionLevel", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebSendFunctionLevel(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webSendFunctionLevel", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads slot 0 as an Integer after EndInvoke has rethrown any error, so a failed call
        ''' never yields a value here.
        ''' </summary>
        Public Function EndwebSendFunctionLevel(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webSendFunctionLevelAsync()
            Me.webSendFunctionLevelAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the delegate to OnwebSendFunctionLevelOperationCompleted on the first call and
        ''' reuses it for every later call of this method.
        ''' </summary>
        Public Overloads Sub webSendFunctionLevelAsync(ByVal userState As Object)
            If (Me.webSendFunctionLevelOperationCompleted Is Nothing) Then
                Me.webSendFunctionLevelOperationCompleted = AddressOf Me.OnwebSendFunctionLevelOperationCompleted
            End If
            Me.InvokeAsync("webSendFunctionLevel", New Object(-1) {}, Me.webSendFunctionLevelOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion to webSendFunctionLevelCompleted only when a handler is
        ''' attached, in the same way as the webSendSignal handler.
        ''' </summary>
        Private Sub OnwebSendFunctionLevelOperationCompleted(ByVal arg As Object)
            If (Not (Me.webSendFunctionLevelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webSendFunctionLevelCompleted(Me, New webSendFunctionLevelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strInFolderUrl as the only child element of the request. This method passes the
        ''' argument on unchecked, so any validation, including of Nothing, happens on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webFolderExist", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webFolderExist(ByVal strInFolderUrl As String) As Integer
            ' The array order must follow the parameter order of the method named in the call,
            ' because Invoke maps array positions onto that method's message parts.
            Dim results() As Object = Me.Invoke("webFolderExist", New Object() {strInFolderUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebFolderExist(ByVal strInFolderUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webFolderExist", New Object() {strInFolderUrl}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pair this with BeginwebFolderExist; the Integer result is read from slot 0 only after
        ''' EndInvoke has returned without throwing.
        ''' </summary>
        Public Function EndwebFolderExist(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webFolderExistAsync(ByVal strInFolderUrl As String)
            Me.webFolderExistAsync(strInFolderUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same one-element array as webFolderExist; the Integer arrives through
        ''' webFolderExistCompleted, not as a return value.
        ''' </summary>
        Public Overloads Sub webFolderExistAsync(ByVal strInFolderUrl As String, ByVal userState As Object)
            If (Me.webFolderExistOperationCompleted Is Nothing) Then
                Me.webFolderExistOperationCompleted = AddressOf Me.OnwebFolderExistOperationCompleted
            End If
            Me.InvokeAsync("webFolderExist", New Object() {strInFolderUrl}, Me.webFolderExistOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebFolderExistOperationCompleted(ByVal arg As Object)
            If (Not (Me.webFolderExistCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webFolderExistCompleted(Me, New webFolderExistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer status for the file at strInFileUrl. The codes come from the server,
        ''' and this proxy does not interpret them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webFileStatus", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webFileStatus(ByVal strInFileUrl As String) As Integer
            Dim results() As Object = Me.Invoke("webFileStatus", New Object() {strInFileUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebFileStatus(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webFileStatus", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebFileStatus(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webFileStatusAsync(ByVal strInFileUrl As String)
            Me.webFileStatusAsync(strInFileUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each Async call gets its own background request; userState is the only value that tells
        ''' the resulting webFileStatusCompleted events apart.
        ''' </summary>
        Public Overloads Sub webFileStatusAsync(ByVal strInFileUrl As String, ByVal userState As Object)
            If (Me.webFileStatusOperationCompleted Is Nothing) Then
                Me.webFileStatusOperationCompleted = AddressOf Me.OnwebFileStatusOperationCompleted
            End If
            Me.InvokeAsync("webFileStatus", New Object() {strInFileUrl}, Me.webFileStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebFileStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.webFileStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webFileStatusCompleted(Me, New webFileStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one file URL like webFileStatus, but slot 0 is cast to a String instead of an
        ''' Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webGetFileCheckOutBy", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetFileCheckOutBy(ByVal strInFileUrl As String) As String
            Dim results() As Object = Me.Invoke("webGetFileCheckOutBy", New Object() {strInFileUrl})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginwebGetFileCheckOutBy(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetFileCheckOutBy", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetFileCheckOutBy(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub webGetFileCheckOutByAsync(ByVal strInFileUrl As String)
            Me.webGetFileCheckOutByAsync(strInFileUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds OnwebGetFileCheckOutByOperationCompleted on first use and sends the one-string
        ''' array through InvokeAsync.
        ''' </summary>
        Public Overloads Sub webGetFileCheckOutByAsync(ByVal strInFileUrl As String, ByVal userState As Object)
            If (Me.webGetFileCheckOutByOperationCompleted Is Nothing) Then
                Me.webGetFileCheckOutByOperationCompleted = AddressOf Me.OnwebGetFileCheckOutByOperationCompleted
            End If
            Me.InvokeAsync("webGetFileCheckOutBy", New Object() {strInFileUrl}, Me.webGetFileCheckOutByOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebGetFileCheckOutByOperationCompleted(ByVal arg As Object)
            If (Not (Me.webGetFileCheckOutByCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webGetFileCheckOutByCompleted(Me, New webGetFileCheckOutByCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five strings go out in one request, in this order: file URL, check-in comment, title,
        ''' keywords, description. The blocking, Begin and Async forms each build the same array. A
        ''' parameter added to one form must be added at the same position in all three.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webCheckIn", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webCheckIn(ByVal strInFileUrl As String, ByVal strCheckInComment As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String) As Integer
            Dim results() As Object = Me.Invoke("webCheckIn", New Object() {strInFileUrl, strCheckInComment, strTitle, strKeywords, strDescription})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Same five strings in the same order as webCheckIn, followed by the standard callback and
        ''' state.
        ''' </summary>
        Public Function BeginwebCheckIn(ByVal strInFileUrl As String, ByVal strCheckInComment As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webCheckIn", New Object() {strInFileUrl, strCheckInComment, strTitle, strKeywords, strDescription}, callback, asyncState)
        End Function
        
        Public Function EndwebCheckIn(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webCheckInAsync(ByVal strInFileUrl As String, ByVal strCheckInComment As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String)
            Me.webCheckInAsync(strInFileUrl, strCheckInComment, strTitle, strKeywords, strDescription, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the same five-element array as the blocking form and reports the Integer through
        ''' webCheckInCompleted.
        ''' </summary>
        Public Overloads Sub webCheckInAsync(ByVal strInFileUrl As String, ByVal strCheckInComment As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String, ByVal userState As Object)
            If (Me.webCheckInOperationCompleted Is Nothing) Then
                Me.webCheckInOperationCompleted = AddressOf Me.OnwebCheckInOperationCompleted
            End If
            Me.InvokeAsync("webCheckIn", New Object() {strInFileUrl, strCheckInComment, strTitle, strKeywords, strDescription}, Me.webCheckInOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebCheckInOperationCompleted(ByVal arg As Object)
            If (Not (Me.webCheckInCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webCheckInCompleted(Me, New webCheckInCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request element for the argument takes its name from the parameter strOutFile.
        ''' Renaming that parameter would change the XML the server receives, even though the
        ''' calling code would still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webCheckOut", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webCheckOut(ByVal strOutFile As String) As Integer
            Dim results() As Object = Me.Invoke("webCheckOut", New Object() {strOutFile})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebCheckOut(ByVal strOutFile As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webCheckOut", New Object() {strOutFile}, callback, asyncState)
        End Function
        
        Public Function EndwebCheckOut(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webCheckOutAsync(ByVal strOutFile As String)
            Me.webCheckOutAsync(strOutFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends strOutFile through InvokeAsync with the cached delegate; the outcome arrives
        ''' through webCheckOutCompleted.
        ''' </summary>
        Public Overloads Sub webCheckOutAsync(ByVal strOutFile As String, ByVal userState As Object)
            If (Me.webCheckOutOperationCompleted Is Nothing) Then
                Me.webCheckOutOperationCompleted = AddressOf Me.OnwebCheckOutOperationCompleted
            End If
            Me.InvokeAsync("webCheckOut", New Object() {strOutFile}, Me.webCheckOutOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebCheckOutOperationCompleted(ByVal arg As Object)
            If (Not (Me.webCheckOutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webCheckOutCompleted(Me, New webCheckOutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strFileUrl and strFileName as two elements in that order; the Integer result is
        ''' the server's code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/Publish", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Publish(ByVal strFileUrl As String, ByVal strFileName As String) As Integer
            Dim results() As Object = Me.Invoke("Publish", New Object() {strFileUrl, strFileName})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginPublish(ByVal strFileUrl As String, ByVal strFileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Publish", New Object() {strFileUrl, strFileName}, callback, asyncState)
        End Function
        
        Public Function EndPublish(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub PublishAsync(ByVal strFileUrl As String, ByVal strFileName As String)
            Me.PublishAsync(strFileUrl, strFileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two-string form of the event-based pattern, keeping the same order as Publish.
        ''' </summary>
        Public Overloads Sub PublishAsync(ByVal strFileUrl As String, ByVal strFileName As String, ByVal userState As Object)
            If (Me.PublishOperationCompleted Is Nothing) Then
                Me.PublishOperationCompleted = AddressOf Me.OnPublishOperationCompleted
            End If
            Me.InvokeAsync("Publish", New Object() {strFileUrl, strFileName}, Me.PublishOperationCompleted, userState)
        End Sub
        
        Private Sub OnPublishOperationCompleted(ByVal arg As Object)
            If (Not (Me.PublishCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PublishCompleted(Me, New PublishCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElementAttribute with DataType base64Binary on byteContext makes the array travel
        ''' as base64 text inside the SOAP body. That makes the message about four thirds the size
        ''' of the content: 3 bytes become 4 characters, and 300 bytes become 400.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webAddFile", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webAddFile(ByVal strFileFullUrl As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal byteContext() As Byte) As Integer
            ' The byte array is placed in the argument array as is; an empty array or Nothing is
            ' not rejected here.
            Dim results() As Object = Me.Invoke("webAddFile", New Object() {strFileFullUrl, byteContext})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The Begin form has no serialization attribute on byteContext. The message layout for all
        ''' three forms comes from the attributes on the blocking method whose name is passed in, so
        ''' the content is still base64 encoded.
        ''' </summary>
        Public Function BeginwebAddFile(ByVal strFileFullUrl As String, ByVal byteContext() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webAddFile", New Object() {strFileFullUrl, byteContext}, callback, asyncState)
        End Function
        
        Public Function EndwebAddFile(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webAddFileAsync(ByVal strFileFullUrl As String, ByVal byteContext() As Byte)
            Me.webAddFileAsync(strFileFullUrl, byteContext, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the URL and byte array through InvokeAsync; the Integer result arrives through
        ''' webAddFileCompleted.
        ''' </summary>
        Public Overloads Sub webAddFileAsync(ByVal strFileFullUrl As String, ByVal byteContext() As Byte, ByVal userState As Object)
            If (Me.webAddFileOperationCompleted Is Nothing) Then
                Me.webAddFileOperationCompleted = AddressOf Me.OnwebAddFileOperationCompleted
            End If
            Me.InvokeAsync("webAddFile", New Object() {strFileFullUrl, byteContext}, Me.webAddFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebAddFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.webAddFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webAddFileCompleted(Me, New webAddFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' tmpFileName travels both ways. Its value goes out as the second request element, and the
        ''' server's value for it returns in slot 1 of the results and overwrites the caller's
        ''' variable after the call. byteContext is base64 encoded as in webAddFile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webSendData", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webSendData(ByVal sendMode As Integer, ByRef tmpFileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal byteContext() As Byte) As Integer
            Dim results() As Object = Me.Invoke("webSendData", New Object() {sendMode, tmpFileName, byteContext})
            ' Slot 1 holds the returned tmpFileName, because slot 0 is kept for the return value;
            ' swapping the indexes would cast the wrong value. Example: the caller passes "a", and
            ' the server returns 5 with "b". The caller then gets 5, and its variable now reads
            ' "b".
            tmpFileName = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' tmpFileName is ByVal here because nothing can be written back until the call ends;
        ''' EndwebSendData delivers the updated value.
        ''' </summary>
        Public Function BeginwebSendData(ByVal sendMode As Integer, ByVal tmpFileName As String, ByVal byteContext() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webSendData", New Object() {sendMode, tmpFileName, byteContext}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Writes the server's tmpFileName into the caller's variable and returns the Integer code.
        ''' Both come from the same result array, so this call is needed once per Begin to get
        ''' either of them.
        ''' </summary>
        Public Function EndwebSendData(ByVal asyncResult As System.IAsyncResult, ByRef tmpFileName As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            tmpFileName = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webSendDataAsync(ByVal sendMode As Integer, ByVal tmpFileName As String, ByVal byteContext() As Byte)
            Me.webSendDataAsync(sendMode, tmpFileName, byteContext, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form cannot write tmpFileName back to the caller; the returned name
        ''' travels only inside the results handed to webSendDataCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub webSendDataAsync(ByVal sendMode As Integer, ByVal tmpFileName As String, ByVal byteContext() As Byte, ByVal userState As Object)
            If (Me.webSendDataOperationCompleted Is Nothing) Then
                Me.webSendDataOperationCompleted = AddressOf Me.OnwebSendDataOperationCompleted
            End If
            Me.InvokeAsync("webSendData", New Object() {sendMode, tmpFileName, byteContext}, Me.webSendDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebSendDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.webSendDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webSendDataCompleted(Me, New webSendDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the file URL and a tmpFileName string in place of byte content, so this request
        ''' carries no base64 payload.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webAddFile2", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webAddFile2(ByVal strFileFullUrl As String, ByVal tmpFileName As String) As Integer
            Dim results() As Object = Me.Invoke("webAddFile2", New Object() {strFileFullUrl, tmpFileName})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebAddFile2(ByVal strFileFullUrl As String, ByVal tmpFileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webAddFile2", New Object() {strFileFullUrl, tmpFileName}, callback, asyncState)
        End Function
        
        Public Function EndwebAddFile2(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webAddFile2Async(ByVal strFileFullUrl As String, ByVal tmpFileName As String)
            Me.webAddFile2Async(strFileFullUrl, tmpFileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two-string Async form, bound on first use to OnwebAddFile2OperationCompleted.
        ''' </summary>
        Public Overloads Sub webAddFile2Async(ByVal strFileFullUrl As String, ByVal tmpFileName As String, ByVal userState As Object)
            If (Me.webAddFile2OperationCompleted Is Nothing) Then
                Me.webAddFile2OperationCompleted = AddressOf Me.OnwebAddFile2OperationCompleted
            End If
            Me.InvokeAsync("webAddFile2", New Object() {strFileFullUrl, tmpFileName}, Me.webAddFile2OperationCompleted, userState)
        End Sub
        
        Private Sub OnwebAddFile2OperationCompleted(ByVal arg As Object)
            If (Not (Me.webAddFile2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webAddFile2Completed(Me, New webAddFile2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends title, keywords and description for strFileFullUrl, in the same order as the last
        ''' three parameters of webCheckIn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/AddFileProperty", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFileProperty(ByVal strFileFullUrl As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String) As Integer
            Dim results() As Object = Me.Invoke("AddFileProperty", New Object() {strFileFullUrl, strTitle, strKeywords, strDescription})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginAddFileProperty(ByVal strFileFullUrl As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddFileProperty", New Object() {strFileFullUrl, strTitle, strKeywords, strDescription}, callback, asyncState)
        End Function
        
        Public Function EndAddFileProperty(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub AddFilePropertyAsync(ByVal strFileFullUrl As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String)
            Me.AddFilePropertyAsync(strFileFullUrl, strTitle, strKeywords, strDescription, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the same four-element array as AddFileProperty; the Integer result arrives
        ''' through AddFilePropertyCompleted.
        ''' </summary>
        Public Overloads Sub AddFilePropertyAsync(ByVal strFileFullUrl As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String, ByVal userState As Object)
            If (Me.AddFilePropertyOperationCompleted Is Nothing) Then
                Me.AddFilePropertyOperationCompleted = AddressOf Me.OnAddFilePropertyOperationCompleted
            End If
            Me.InvokeAsync("AddFileProperty", New Object() {strFileFullUrl, strTitle, strKeywords, strDescription}, Me.AddFilePropertyOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddFilePropertyOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddFilePropertyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddFilePropertyCompleted(Me, New AddFilePropertyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response is cast to one Integer from slot 0, so the server's return value must
        ''' convert to an integer for the cast to succeed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webGetFieldList", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetFieldList(ByVal strInFileUrl As String) As Integer
            Dim results() As Object = Me.Invoke("webGetFieldList", New Object() {strInFileUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebGetFieldList(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetFieldList", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetFieldList(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webGetFieldListAsync(ByVal strInFileUrl As String)
            Me.webGetFieldListAsync(strInFileUrl, Nothing)
        End Sub
        
        Public Overloads Sub webGetFieldListAsync(ByVal strInFileUrl As String, ByVal userState As Object)
            If (Me.webGetFieldListOperationCompleted Is Nothing) Then
                Me.webGetFieldListOperationCompleted = AddressOf Me.OnwebGetFieldListOperationCompleted
            End If
            Me.InvokeAsync("webGetFieldList", New Object() {strInFileUrl}, Me.webGetFieldListOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebGetFieldListOperationCompleted(ByVal arg As Object)
            If (Not (Me.webGetFieldListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webGetFieldListCompleted(Me, New webGetFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one file URL and returns an Integer from slot 0, following the same pattern as
        ''' webFileStatus.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webGetVersionID", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetVersionID(ByVal strInFileUrl As String) As Integer
            Dim results() As Object = Me.Invoke("webGetVersionID", New Object() {strInFileUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebGetVersionID(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetVersionID", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetVersionID(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub webGetVersionIDAsync(ByVal strInFileUrl As String)
            Me.webGetVersionIDAsync(strInFileUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds OnwebGetVersionIDOperationCompleted on first use; the Integer arrives through
        ''' webGetVersionIDCompleted.
        ''' </summary>
        Public Overloads Sub webGetVersionIDAsync(ByVal strInFileUrl As String, ByVal userState As Object)
            If (Me.webGetVersionIDOperationCompleted Is Nothing) Then
                Me.webGetVersionIDOperationCompleted = AddressOf Me.OnwebGetVersionIDOperationCompleted
            End If
            Me.InvokeAsync("webGetVersionID", New Object() {strInFileUrl}, Me.webGetVersionIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebGetVersionIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.webGetVersionIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webGetVersionIDCompleted(Me, New webGetVersionIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' nVerStart and nVerEnd are sent as given. This side does not check that start is not
        ''' above end or that either is positive. The Boolean result is read from slot 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webDeleteVersions", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webDeleteVersions(ByVal strInFileUrl As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer) As Boolean
            ' Example: a call with 2 and 5 builds the array {url, 2, 5}, two boxed Integers that
            ' follow the URL in that order.
            Dim results() As Object = Me.Invoke("webDeleteVersions", New Object() {strInFileUrl, nVerStart, nVerEnd})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginwebDeleteVersions(ByVal strInFileUrl As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webDeleteVersions", New Object() {strInFileUrl, nVerStart, nVerEnd}, callback, asyncState)
        End Function
        
        Public Function EndwebDeleteVersions(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub webDeleteVersionsAsync(ByVal strInFileUrl As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer)
            Me.webDeleteVersionsAsync(strInFileUrl, nVerStart, nVerEnd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same three-element array as the blocking form; the Boolean arrives through
        ''' webDeleteVersionsCompleted.
        ''' </summary>
        Public Overloads Sub webDeleteVersionsAsync(ByVal strInFileUrl As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer, ByVal userState As Object)
            If (Me.webDeleteVersionsOperationCompleted Is Nothing) Then
                Me.webDeleteVersionsOperationCompleted = AddressOf Me.OnwebDeleteVersionsOperationCompleted
            End If
            Me.InvokeAsync("webDeleteVersions", New Object() {strInFileUrl, nVerStart, nVerEnd}, Me.webDeleteVersionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebDeleteVersionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.webDeleteVersionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webDeleteVersionsCompleted(Me, New webDeleteVersionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends strUrl then userAccount, and casts the String reply from slot 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webPersonalPath", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webPersonalPath(ByVal strUrl As String, ByVal userAccount As String) As String
            Dim results() As Object = Me.Invoke("webPersonalPath", New Object() {strUrl, userAccount})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginwebPersonalPath(ByVal strUrl As String, ByVal userAccount As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webPersonalPath", New Object() {strUrl, userAccount}, callback, asyncState)
        End Function
        
        Public Function EndwebPersonalPath(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub webPersonalPathAsync(ByVal strUrl As String, ByVal userAccount As String)
            Me.webPersonalPathAsync(strUrl, userAccount, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two-string Async form; the String reply arrives through webPersonalPathCompleted.
        ''' </summary>
        Public Overloads Sub webPersonalPathAsync(ByVal strUrl As String, ByVal userAccount As String, ByVal userState As Object)
            If (Me.webPersonalPathOperationCompleted Is Nothing) Then
                Me.webPersonalPathOperationCompleted = AddressOf Me.OnwebPersonalPathOperationCompleted
            End If
            Me.InvokeAsync("webPersonalPath", New Object() {strUrl, userAccount}, Me.webPersonalPathOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebPersonalPathOperationCompleted(ByVal arg As Object)
            If (Not (Me.webPersonalPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webPersonalPathCompleted(Me, New webPersonalPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one URL string and casts the String reply from slot 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService/webGetLoginUser", RequestNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", ResponseNamespace:="http://teldanex.pelvitia.com/ScandAllPRO/ScandAllConnService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetLoginUser(ByVal strUrl As String) As String
            Dim results() As Object = Me.Invoke("webGetLoginUser", New Object() {strUrl})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginwebGetLoginUser(ByVal strUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetLoginUser", New Object() {strUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetLoginUser(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub webGetLoginUserAsync(ByVal strUrl As String)
            Me.webGetLoginUserAsync(strUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Last of the seventeen Async forms; it binds OnwebGetLoginUserOperationCompleted on first
        ''' use.
        ''' </summary>
        Public Overloads Sub webGetLoginUserAsync(ByVal strUrl As String, ByVal userState As Object)
            If (Me.webGetLoginUserOperationCompleted Is Nothing) Then
                Me.webGetLoginUserOperationCompleted = AddressOf Me.OnwebGetLoginUserOperationCompleted
            End If
            Me.InvokeAsync("webGetLoginUser", New Object() {strUrl}, Me.webGetLoginUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnwebGetLoginUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.webGetLoginUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent webGetLoginUserCompleted(Me, New webGetLoginUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method only to forward to it. Pass the userState given to an Async call
        ''' to ask the base class to stop that pending call. The handlers above forward the
        ''' Cancelled flag they receive, so subscribers should check it before reading results.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False here, before parsing, so the Uri constructor never sees
            ' it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string throws UriFormatException here. The exception
            ' propagates out of the constructor or Url setter that asked.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass. The host comparison is ordinal and case-insensitive, so
            ' LOCALHOST and localHost both match.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
