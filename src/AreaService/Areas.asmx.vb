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

        Pending

        Approved

        Rejected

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

        Keyword

        Site

        TeamSite

        News

        ExternalUrl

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

        Show

        Hide
    End Enum

    ''' <summary>
    ''' Each delegate here is the type of one completion event, one per service operation. The
    ''' handler runs once the asynchronous call finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CreateAreaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAreaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CreateAreaListingCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAreaListingCompletedEventArgs)

    ''' <summary>
    ''' Delete operations return no value, so their handlers get plain AsyncCompletedEventArgs. A
    ''' handler must inspect Error and Cancelled itself, because there is no Result that would
    ''' rethrow them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteAreaCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteAreaListingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAreaDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAreaListingDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaListingDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAreaListingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaListingsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetDocumentsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentsAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetHomeAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetHomeAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetKeywordsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeywordsAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetMySiteAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySiteAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetNewsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewsAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSearchAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSearchAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSitesDirectoryAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesDirectoryAreaIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSubAreasCompletedEventHandler(ByVal sender As Object, ByVal e As GetSubAreasCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTopicsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetTopicsAreaIDCompletedEventArgs)

    ''' <summary>
    ''' Set operations likewise return nothing. Their outcome is visible only through Error and
    ''' Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetAreaDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetAreaListingDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

End Namespace
