' Carries the outcome of the OxoService client's asynchronous calls to the handlers of their
' completion events, with one class per operation. Each class keeps the object array the call
' produced, along with the error, cancellation flag and caller state held by
' AsyncCompletedEventArgs. Reading Result first checks that state and throws if the call failed or
' was cancelled. Only then does it cast the array's first element to the operation's return type,
' so handlers should test Error and Cancelled before reading Result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OxoService
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members rather than into them, and
    ''' every class here carries the same attribute set.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class setNodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 is ever read, so the array must have at least one element by the time
        ''' Result is read, or the read throws IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Because the constructor is Friend, only code in this assembly can build these arguments,
        ''' and handlers receive them ready-made.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor stores exception, cancelled and userState for
            ' RaiseExceptionIfNecessary to check later.
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as given and is not copied, so later writes to it by its
            ' creator show up in Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' If an exception was stored, this throws a TargetInvocationException wrapping it.
                ' Otherwise, if the call was cancelled, it throws InvalidOperationException.
                ' Either way a failed call never reaches the cast below.
                Me.RaiseExceptionIfNecessary
                ' CType converts from Object at run time, so if element 0 holds a value of another
                ' type, this throws InvalidCastException.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as setNodeCompletedEventArgs; Result gives the RallarexStatus returned by deleteNode.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class deleteNodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' For example, a deleteNode call reported as cancelled with no exception throws
                ' InvalidOperationException here, so a handler that reads Result without checking
                ' Cancelled fails at this point.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result here is a GetOXOUserStateResult, the same type the FromApp variant further down
    ''' returns, so one handler body can serve both events.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getOXOUserStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState is the object the caller supplied when it started the call, and it lets one
        ''' handler tell apart several pending getOXOUserState calls.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetOXOUserStateResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetOXOUserStateResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result gives the RallarexStatus returned by setOXOUserState and throws first if the call failed
    ''' or was cancelled.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class setOXOUserStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a GetNetworkGlobalPropertiesResult taken from element 0, checked the same way as
    ''' in the other classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getNetworkGlobalPropertiesFromAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetNetworkGlobalPropertiesResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetNetworkGlobalPropertiesResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The same pattern is used for the OXO global properties, with Result yielding an
    ''' OXOGlobalPropertiesResult.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getOXOGlobalPropertiesFromAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As OXOGlobalPropertiesResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),OXOGlobalPropertiesResult)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getAPIVersionFromAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Through this constructor a cancelled or failed call still delivers its userState, even
        ''' though Result would throw.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Converting Nothing to String yields Nothing, so a null first element gives a
                ' null version string rather than an exception, and callers must handle that case.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getOXOUserProfileFromAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result yields an OXOuserProfileResult. It is read only after the same error and
        ''' cancellation check as in the other classes.
        ''' </summary>
        Public ReadOnly Property Result() As OXOuserProfileResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),OXOuserProfileResult)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getOXOUserStateFromAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The return type matches getOXOUserStateCompletedEventArgs.Result, so code that consumes
        ''' the state need not know which of the two calls produced it.
        ''' </summary>
        Public ReadOnly Property Result() As GetOXOUserStateResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetOXOUserStateResult)
            End Get
        End Property
    End Class
    
End Namespace
