' Carries the data type and the completion-argument wrappers for asynchronous calls to a
' user-profile web service. PropertyInfo is a plain XML-serializable record of three strings, and
' arrays of it are what the schema call hands back. Each CompletedEventArgs class holds the raw
' object array of one response together with its error, cancellation flag and caller state. Its
' Result property casts slot 0 of that array to the operation's return type only after checking
' that the call neither failed nor was cancelled.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace UserProfileService

    ''' <summary>
    ''' XmlSerializer maps each public property to an element of the same name in the namespace
    ''' given here, so renaming a property or changing the namespace changes what is read from and
    ''' written to the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/UserProfileService")>  _
    Public Class PropertyInfo

        ''' <summary>
        ''' Backing fields do no validation, so any string, including Nothing, is stored and
        ''' returned unchanged.
        ''' </summary>
        Private nameField As String

        Private displayNameField As String

        Private typeField As String

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the type as plain text exactly as received; nothing here turns it into a
        ''' System.Type.
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed result wrapper for the by-index call; the handler reads Result only after checking
    ''' Error and Cancelled, or lets Result throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserProfileByIndexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Response values in the order they were returned; only index 0 is ever read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As GetUserProfileByIndexResult
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled, so a failed call never yields a
                ' value.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off this is a runtime cast: a wrong type in slot 0 throws
                ' InvalidCastException, a Nothing slot returns Nothing, and an empty array throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),GetUserProfileByIndexResult)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserProfileByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The same guard-then-cast as the by-index wrapper, but slot 0 is read as an array of
        ''' PropertyData.
        ''' </summary>
        Public ReadOnly Property Result() As PropertyData()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PropertyData())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserProfileByGuidCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Identical in shape to the by-name wrapper; only the event it belongs to differs.
        ''' </summary>
        Public ReadOnly Property Result() As PropertyData()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PropertyData())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserProfileSchemaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the schema as PropertyInfo records, after the same error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As PropertyInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PropertyInfo())
            End Get
        End Property
    End Class

End Namespace
