Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AreaService

    ''' <summary>
    ''' These enums are matched by member name in the declared XML namespace. Renaming a member or
    ''' changing the namespace breaks matching with the service's values. Reordering only changes
    ''' the numeric values, which the XML never carries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Enum ListingStatus

        ''' <summary>
        ''' Pending is the first member, so its value is 0. A ListingStatus field that is never
        ''' assigned therefore reads as Pending, and that default cannot be told apart from a
        ''' Pending value that was actually received.
        ''' </summary>
        Pending

        ''' <summary>
        ''' Approved is 1, Rejected 2 and Archived 3 as numbers. Only these names cross the wire, so
        ''' a reply that spells a status any other way cannot be mapped to a member.
        ''' </summary>
        Approved

        ''' <summary>
        ''' XmlSerializer matches enum text by exact, case-sensitive comparison, so a reply carrying
        ''' rejected in lower case does not match Rejected.
        ''' </summary>
        Rejected

        ''' <summary>
        ''' Adding a member after Archived keeps the earlier numeric values. Inserting one earlier
        ''' shifts them, which matters only to code that casts or stores the numbers, not to the
        ''' XML.
        ''' </summary>
        Archived
    End Enum

    ''' <summary>
    ''' A listing type in a response that this enum does not declare makes XmlSerializer fail to
    ''' read that response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Enum ListingType

        ''' <summary>
        ''' Keyword is 0, so a ListingType that is never set reads as Keyword.
        ''' </summary>
        Keyword

        Site

        ''' <summary>
        ''' TeamSite serializes as that exact text. A differently cased spelling in a reply is not
        ''' matched.
        ''' </summary>
        TeamSite

        News

        ExternalUrl

        ''' <summary>
        ''' Person is 5 as a number but is written in XML as the word Person. Code that converts
        ''' these values to integers must not assume the service ever sees those integers.
        ''' </summary>
        Person
    End Enum

    ''' <summary>
    ''' This is a two-state navigation flag. As with the enums above, only the member name travels
    ''' in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Enum AreaNavigation

        ''' <summary>
        ''' Show is 0, so a new AreaNavigation variable or an unassigned field defaults to Show, not
        ''' Hide.
        ''' </summary>
        Show

        ''' <summary>
        ''' Hide is 1. A test written as value &lt;&gt; Show also treats any integer cast into this
        ''' enum from outside its two members as hidden.
        ''' </summary>
        Hide
    End Enum

    ''' <summary>
    ''' Each delegate here is the type of one completion event, one per service operation. The
    ''' handler runs once the asynchronous call finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CreateAreaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAreaCompletedEventArgs)

    ''' <summary>
    ''' The e argument reports the finished call's outcome through the inherited Error, Cancelled
    ''' and UserState properties. Sender is whatever object raised the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CreateAreaListingCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAreaListingCompletedEventArgs)

    ''' <summary>
    ''' Delete operations return no value, so their handlers get plain AsyncCompletedEventArgs. A
    ''' handler must inspect Error and Cancelled itself, because there is no Result that would
    ''' rethrow them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteAreaCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' This shares its argument type with DeleteAreaCompletedEventHandler, so a single method
    ''' taking the base event-arguments type can be attached to both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteAreaListingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' GetAreaDataCompletedEventArgs, as declared, exposes only the inherited Error, Cancelled and
    ''' UserState. The handler does not receive the AreaData that the blocking GetAreaData returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAreaDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaDataCompletedEventArgs)

    ''' <summary>
    ''' The handler receives no listing data. Its arguments carry only the outcome fields of the
    ''' base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAreaListingDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaListingDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAreaListingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaListingsCompletedEventArgs)

    ''' <summary>
    ''' Like the other area-ID handlers, this gets an outcome but no Guid. Only the blocking methods
    ''' on AreaService hand back IDs directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetDocumentsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentsAreaIDCompletedEventArgs)

    ''' <summary>
    ''' GetHomeAreaID also exists as a blocking method on AreaService, which returns the Guid as its
    ''' value instead of through an event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetHomeAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetHomeAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetKeywordsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeywordsAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetMySiteAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySiteAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetNewsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewsAreaIDCompletedEventArgs)

    ''' <summary>
    ''' Same pattern as the other ID lookups: sender plus an arguments object with Error, Cancelled
    ''' and UserState only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSearchAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSearchAreaIDCompletedEventArgs)

    ''' <summary>
    ''' GetSitesDirectoryAreaID has a blocking counterpart on AreaService that returns the Guid from
    ''' index 0 of Invoke's result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSitesDirectoryAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesDirectoryAreaIDCompletedEventArgs)

    ''' <summary>
    ''' The blocking GetSubAreas returns an array of Guid. This handler type receives no such array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSubAreasCompletedEventHandler(ByVal sender As Object, ByVal e As GetSubAreasCompletedEventArgs)

    ''' <summary>
    ''' As with the other completion delegates, a handler should check Error before acting, because
    ''' a failed call still raises the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTopicsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetTopicsAreaIDCompletedEventArgs)

    ''' <summary>
    ''' Set operations likewise return nothing. Their outcome is visible only through Error and
    ''' Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetAreaDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Its argument type is the same as the other set and delete handlers, so one method with the
    ''' base signature can serve all of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetAreaListingDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' The event arguments that the completion delegates above name. No call here is made
    ''' asynchronously, so they carry no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class CreateAreaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Friend restricts construction to code in this assembly. Outside callers only ever
        ''' receive these arguments inside a handler.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' All three values pass unchanged to the base class. A non-null exception marks the
            ' call as failed and becomes Error, cancelled becomes Cancelled, and userState becomes
            ' UserState, the token that tells apart several calls of the same operation in flight.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class CreateAreaListingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' Like the other argument classes here, it adds nothing to AsyncCompletedEventArgs and stores
    ''' no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetAreaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetAreaListingDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetAreaListingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetDocumentsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' A handler that needs the home area ID cannot read it from these arguments. It has only the
    ''' outcome fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetHomeAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetKeywordsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetMySiteAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetNewsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetSearchAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetSitesDirectoryAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' Same pass-through constructor. The child IDs that GetSubAreas returns are not kept here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetSubAreasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class GetTopicsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' Client for the AreaService SOAP endpoint. The caller sets Url to AreaService.asmx before a call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AreaServiceSoap", [Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Class AreaService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Under Wrapped style, the request body is one element named GetHomeAreaID in the request
        ''' namespace. It has no children because the operation takes no arguments. The first string
        ''' is sent as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetHomeAreaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHomeAreaID() As System.Guid
            ' New Object(-1) {} builds a zero-length array, the argument list for an operation
            ' with no parameters. Invoke serializes it, posts it to Url and blocks until the reply
            ' arrives, throwing for a SOAP fault or a transport error.
            Dim results() As Object = Me.Invoke("GetHomeAreaID", New Object(-1) {})
            ' Invoke returns the deserialized return value and any out parameters in one array,
            ' return value first, so index 0 holds the area ID.
            Return CType(results(0),System.Guid)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetAreaData", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAreaData(ByVal AreaID As System.Guid) As AreaData
            ' The array has one element because GetAreaData has one parameter. Invoke maps values
            ' to parameters by position, not by name, so the order must match the method's
            ' parameter list.
            Dim results() As Object = Me.Invoke("GetAreaData", New Object() {AreaID})
            ' results(0) is the AreaData that XmlSerializer builds from the response. Properties
            ' whose elements are missing from the reply keep their defaults: Nothing for the
            ' strings and False for System.
            Return CType(results(0),AreaData)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetSubAreas", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSubAreas(ByVal ParentID As System.Guid) As System.Guid()
            ' ParentID travels as the only element of the argument array, written as a child of
            ' the GetSubAreas wrapper element.
            Dim results() As Object = Me.Invoke("GetSubAreas", New Object() {ParentID})
            ' The result is the child area IDs as an array of Guid. Each entry has the same type
            ' as ParentID and as GetAreaData's AreaID, so it can be passed back to either: to go
            ' one level further down, or to read that area.
            Return CType(results(0),System.Guid())
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetSitesDirectoryAreaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesDirectoryAreaID() As System.Guid
            ' Same shape as GetHomeAreaID: an empty argument array, a blocking call, and an
            ' exception on a fault.
            Dim results() As Object = Me.Invoke("GetSitesDirectoryAreaID", New Object(-1) {})
            ' The single return value sits at index 0 and is converted to a Guid.
            Return CType(results(0),System.Guid)
        End Function
    End Class

    ''' <summary>
    ''' The part of an area's data that the site dialog reads. System marks an area that is not
    ''' offered as a destination.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Class AreaData

        ''' <summary>
        ''' Backing field for AreaName. XmlSerializer fills it through the public property, because
        ''' it does not write private fields.
        ''' </summary>
        Private areaNameField As String

        ''' <summary>
        ''' Backing field for WebUrl. It stays Nothing when the reply carries no WebUrl element.
        ''' </summary>
        Private webUrlField As String

        ''' <summary>
        ''' This is a Boolean, so it stays False unless the reply sets it. An area whose data omits
        ''' the flag is treated as not System.
        ''' </summary>
        Private systemField As Boolean

        ''' <summary>
        ''' XmlSerializer maps each public read/write property to a child element of the same name,
        ''' so renaming a property breaks reading the reply.
        ''' </summary>
        Public Property AreaName() As String
            Get
                Return Me.areaNameField
            End Get
            Set
                ' The setter stores the value exactly as given, with no trimming or null check. An
                ' empty name from the service stays empty.
                Me.areaNameField = value
            End Set
        End Property

        Public Property WebUrl() As String
            Get
                Return Me.webUrlField
            End Get
            Set
                ' No validation is done on the URL text. Whatever the reply carries is kept as is.
                Me.webUrlField = value
            End Set
        End Property

        ''' <summary>
        ''' Inside AreaData the name System resolves to this property before the namespace. A type
        ''' written as System.Something in this class's members would therefore not reach the
        ''' namespace, and such names need Global.System.
        ''' </summary>
        Public Property System() As Boolean
            Get
                Return Me.systemField
            End Get
            Set
                ' The value comes straight from the reply's System element. Nothing else in this
                ' class sets or derives it.
                Me.systemField = value
            End Set
        End Property
    End Class

End Namespace
