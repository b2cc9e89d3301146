' Carries the outcome of asynchronous calls to a remote SOAP service back to the code that started
' them, with one completion-argument class and one handler delegate for each remote operation.
' Each argument class keeps the raw object array of return values, alongside the error,
' cancellation flag and caller state that its base class AsyncCompletedEventArgs stores. A handler
' receives the sender and the typed argument object, then reads Result. Result first checks the
' base state and throws if the call failed or was cancelled; only then does it convert the first
' array element to the declared type. The constructors are Friend, so only code in this assembly
' creates these objects, and handlers only read them. Option Strict On is what forces every
' element read to be an explicit CType conversion from Object.
Option Strict On
Option Explicit On


Namespace ScandAllConnService
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class webSendSignalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the remote call in reply order, with element 0 holding the Boolean
        ''' return value; this class only reads it after construction.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor records the error, the cancelled flag and the user state. The array
        ''' is stored as passed, with no copy made here, so a Nothing or empty array only surfaces
        ''' later as NullReferenceException or IndexOutOfRangeException when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' This check must come before the array read. If Error is set, it throws a
                ' TargetInvocationException wrapping that error; if the call was cancelled, it
                ' throws InvalidOperationException. Either way, a handler never gets a value from
                ' a failed call.
                Me.RaiseExceptionIfNecessary
                ' Converts element 0 through the VB runtime: a boxed True returns True, while
                ' Nothing converts to False, so a missing value reads the same as a false reply.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webSendFunctionLevelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 of this array holds the Integer return value of the function-level call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only code in this assembly can build the object; the error and cancellation state go to
        ''' the base class, which is what Result consults before reading the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Guard first: a failed or cancelled call throws here, so the cast below only runs
                ' on a completed reply.
                Me.RaiseExceptionIfNecessary
                ' Runtime conversion to Integer: a boxed 5 returns 5, Nothing becomes 0, and a
                ' value that cannot convert throws InvalidCastException. A caller cannot tell a
                ' missing reply from a genuine zero.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webFolderExistCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the folder-check reply; only index 0 is ever read by this class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the caller's array reference for later reads by Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Reading Result after an error or cancellation throws instead of returning a
                ' default, so handlers should check Error or Cancelled first if they want to avoid
                ' exceptions.
                Me.RaiseExceptionIfNecessary
                ' Returns the raw Integer unchanged; which codes mean what is decided by the
                ' service, not in this class.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class webFileStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' File-status reply array, with the Integer value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' The same guard as in every Result getter: base-state check before any array
                ' access.
                Me.RaiseExceptionIfNecessary
                ' Nothing in element 0 yields 0, and a numeric string such as "3" converts to 3
                ' under runtime conversion rules.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webGetFileCheckOutByCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Here element 0 holds a String rather than a number.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The guard throws on failure, so a returned Nothing means the service sent no
                ' text, not that the call failed.
                Me.RaiseExceptionIfNecessary
                ' String conversion leaves Nothing as Nothing rather than turning it into an empty
                ' string, so callers should test for Nothing before using the text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class webCheckInCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Check-in reply array, with the Integer value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws TargetInvocationException or InvalidOperationException before any array
                ' access when the call did not complete normally.
                Me.RaiseExceptionIfNecessary
                ' The cast goes through the runtime converter, so under Option Strict a boxed
                ' numeric type other than Integer still converts; for example, a boxed Long 7
                ' returns 7.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class webCheckOutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Check-out reply array; the argument object holds it for the handler's lifetime.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' The state check happens on every read, so repeated reads of a failed result keep
                ' throwing.
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as Integer, or 0 when that element is Nothing.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class PublishCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for the publish call, with the Integer value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' No value is exposed until the base class confirms the call neither failed nor
                ' was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Converts element 0 to Integer; a value outside the Integer range throws
                ' OverflowException rather than wrapping.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webAddFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for adding a file, with the Integer value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Guard before the read, as in the other getters.
                Me.RaiseExceptionIfNecessary
                ' Returns the Integer reply; a Nothing element reads as 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class webSendDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array carries two values: index 0 is the Integer exposed as Result, and index 1 is
        ''' the String exposed as tmpFileName. Both properties read the same array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Result and tmpFileName each repeat the guard, so whichever is read first throws
                ' on a failed call.
                Me.RaiseExceptionIfNecessary
                ' Reads index 0 only; for results = {0, "a.tmp"}, this returns 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property tmpFileName() As String
            Get
                ' Checked independently, so reading tmpFileName alone after an error still throws
                ' rather than returning a missing name.
                Me.RaiseExceptionIfNecessary
                ' Reads index 1, so an array with only one element makes this throw
                ' IndexOutOfRangeException even though Result succeeds. For {0, "a.tmp"}, it
                ' returns "a.tmp"; a Nothing element returns Nothing.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class webAddFile2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for the second add-file call, with a single Integer at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Integer conversion of the first element.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class AddFilePropertyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for adding a file property, with the Integer value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' The base-state guard runs before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields 0 here.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webGetFieldListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Field-list reply array; only element 0 is exposed, as an Integer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Guard before the read.
                Me.RaiseExceptionIfNecessary
                ' Returns the Integer reply from index 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class webGetVersionIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Version-ID reply array, with the Integer value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A cancelled call throws InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Runtime conversion, so a boxed Short or Long within Integer range converts
                ' without error.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webDeleteVersionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Delete-versions reply array, with a Boolean at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Guard before the read, so a failure is never reported as False.
                Me.RaiseExceptionIfNecessary
                ' Boolean conversion: Nothing yields False, and a numeric 0 also yields False
                ' while any nonzero number yields True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class webPersonalPathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Personal-path reply array, with a String at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on a failed or cancelled call before any text is returned.
                Me.RaiseExceptionIfNecessary
                ' Returns the String as sent; Nothing passes through unchanged.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class webGetLoginUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Login-user reply array, with a String at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Base-state check first, as in every getter in this namespace.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element comes back as Nothing, not an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webSendSignalCompletedEventHandler(ByVal sender As Object, ByVal e As webSendSignalCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webSendFunctionLevelCompletedEventHandler(ByVal sender As Object, ByVal e As webSendFunctionLevelCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webFolderExistCompletedEventHandler(ByVal sender As Object, ByVal e As webFolderExistCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webFileStatusCompletedEventHandler(ByVal sender As Object, ByVal e As webFileStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webGetFileCheckOutByCompletedEventHandler(ByVal sender As Object, ByVal e As webGetFileCheckOutByCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webCheckInCompletedEventHandler(ByVal sender As Object, ByVal e As webCheckInCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webCheckOutCompletedEventHandler(ByVal sender As Object, ByVal e As webCheckOutCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub PublishCompletedEventHandler(ByVal sender As Object, ByVal e As PublishCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webAddFileCompletedEventHandler(ByVal sender As Object, ByVal e As webAddFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webSendDataCompletedEventHandler(ByVal sender As Object, ByVal e As webSendDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webAddFile2CompletedEventHandler(ByVal sender As Object, ByVal e As webAddFile2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AddFilePropertyCompletedEventHandler(ByVal sender As Object, ByVal e As AddFilePropertyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webGetFieldListCompletedEventHandler(ByVal sender As Object, ByVal e As webGetFieldListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webGetVersionIDCompletedEventHandler(ByVal sender As Object, ByVal e As webGetVersionIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webDeleteVersionsCompletedEventHandler(ByVal sender As Object, ByVal e As webDeleteVersionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webPersonalPathCompletedEventHandler(ByVal sender As Object, ByVal e As webPersonalPathCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub webGetLoginUserCompletedEventHandler(ByVal sender As Object, ByVal e As webGetLoginUserCompletedEventArgs)
    
End Namespace
