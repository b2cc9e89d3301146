Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace ListService

    ''' <summary>
    ''' This is one completion delegate per list operation. It is used as the type of the matching
    ''' completion event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AddAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As AddAttachmentCompletedEventArgs)

    ''' <summary>
    ''' As with AddAttachmentCompletedEventHandler, sender is the object raising the event and e
    ''' carries the outcome in its inherited Error, Cancelled and UserState properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AddListCompletedEventHandler(ByVal sender As Object, ByVal e As AddListCompletedEventArgs)

    ''' <summary>
    ''' Delete operations return no value, so these handlers take plain AsyncCompletedEventArgs.
    ''' Failure or cancellation shows only in Error and Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' This has the same signature as DeleteAttachmentCompletedEventHandler, so one handler method
    ''' can serve both delete events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteListCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAttachmentCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetAttachmentCollectionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetListAndViewCompletedEventHandler(ByVal sender As Object, ByVal e As GetListAndViewCompletedEventArgs)

    ''' <summary>
    ''' The blocking GetListCollection on Lists returns its XmlNode directly. This handler type
    ''' receives no node.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetListCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetListCollectionCompletedEventArgs)

    ''' <summary>
    ''' The event arguments that the completion delegates above name. No call here is made
    ''' asynchronously, so they carry no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class AddAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only code in this assembly can construct these arguments.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three values go straight to AsyncCompletedEventArgs and surface as Error,
            ' Cancelled and UserState. A non-null exception means the call failed.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class AddListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetAttachmentCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetListAndViewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetListCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' Client for the Lists SOAP endpoint. The caller sets Url to the web's lists.asmx before a call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ListsSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Lists
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' With Wrapped style and literal use, the request is a single GetListCollection element in
        ''' the list namespace. The reply's result element is handed back as raw XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetListCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListCollection() As System.Xml.XmlNode
            ' The empty argument array matches the operation's lack of parameters. Invoke posts to
            ' Url and waits for the reply, throwing on a SOAP fault or a transport failure.
            Dim results() As Object = Me.Invoke("GetListCollection", New Object(-1) {})
            ' The result is an XmlNode, so no typed object model is built. Callers read list names
            ' and other data by navigating the XML themselves.
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        ''' <summary>
        ''' The three XmlNode parameters are written into the request as XML, not as escaped text.
        ''' rowLimit is a String, so a row count is passed as its text, for example "100".
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetListItems", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListItems(ByVal listName As String, ByVal viewName As String, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal rowLimit As String, ByVal queryOptions As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The six values must stay in the parameters' order. Invoke matches them by position,
            ' so swapping query and viewFields would send each under the other's element.
            Dim results() As Object = Me.Invoke("GetListItems", New Object() {listName, viewName, query, viewFields, rowLimit, queryOptions})
            ' Index 0 holds the returned list items as raw XML, which the caller parses.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
    End Class

End Namespace
