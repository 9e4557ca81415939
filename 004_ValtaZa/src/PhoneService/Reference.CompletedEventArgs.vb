' Each asynchronous phone-service operation gets its own AsyncCompletedEventArgs subclass, which
' carries the raw response array along with the error, cancellation flag and caller state. Every
' class keeps the array it receives in a Friend constructor and hands the other three values to
' the base class. Its Result property first calls RaiseExceptionIfNecessary and then casts element
' 0 to that operation's return type. A handler must therefore check Error and Cancelled itself, or
' be ready for an exception, before it reads Result. Option Strict Off relaxes implicit
' conversions and late binding for the whole file, and Option Explicit On still requires every
' variable to be declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    ''' <summary>
    ''' Completion arguments for unsubscribe. Result is the RallarexStatus in slot 0 of the array
    ''' the constructor receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class unsubscribeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values exactly as handed in. Nothing in this class writes to it after
        ''' construction, and only index 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code inside this assembly can create these arguments.
        ''' A handler only receives and reads them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState and exposes them as Error,
            ' Cancelled and UserState. RaiseExceptionIfNecessary checks these values.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference, not a copy, so the code that built the array and this
            ' object share the same elements.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The value is worked out again on every read. Each access repeats the failure check and
        ''' the cast, and nothing is cached.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' When Error is set, this throws a TargetInvocationException that wraps Error.
                ' Otherwise, when Cancelled is True, it throws an InvalidOperationException. Slot
                ' 0 is read only after both tests pass.
                Me.RaiseExceptionIfNecessary
                ' CType throws InvalidCastException if slot 0 holds anything other than an
                ' RallarexStatus. The check above does not cover that case.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getPhoneCapabilities. Result is an RallarexPhoneCapabilities, not an
    ''' RallarexStatus, and is read from slot 0 after the same failure check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPhoneCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds one element per response value. The code needs at least one element: a Nothing
        ''' array fails at index 0 with NullReferenceException, and an empty array fails with
        ''' IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Parameters come in the same order as in the other classes here: results first, then the
        ''' base-class triple of exception, cancelled and userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' MyBase.New has to be the first statement in a VB constructor, so the base state is
            ' set before the array is stored.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexPhoneCapabilities
            Get
                ' Error is tested before Cancelled. Arguments built with both an exception and
                ' cancelled = True therefore raise TargetInvocationException, not
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' If slot 0 is Nothing, CType returns the type's default value (Nothing for a
                ' class) instead of throwing.
                Return CType(Me.results(0),RallarexPhoneCapabilities)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getTelephonyCapabilities. Result is an RallarexTelephonyCapabilities,
    ''' read from slot 0 after the failure check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getTelephonyCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as every other results field in this namespace: an Object array whose first
        ''' element is the operation's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Accepts a Nothing exception together with cancelled = False as the normal successful
        ''' case.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The property is typed as RallarexTelephonyCapabilities, so a handler gets the
        ''' capabilities value directly without casting it itself.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexTelephonyCapabilities
            Get
                ' Example: with exception Nothing and cancelled False, this returns without
                ' throwing and the cast below runs. With cancelled True and no exception, it
                ' throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Reads the same array element each time. Two reads give the same value as long as
                ' the shared array is unchanged.
                Return CType(Me.results(0),RallarexTelephonyCapabilities)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for changePassword. Result is the RallarexStatus in slot 0. It throws
    ''' instead of returning if the request failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class changePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private, so handlers reach the value only through Result and its failure check.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed through untouched. A handler can use it, via UserState, to match
        ''' this completion to the request that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is not checked here. A wrong length or element type shows up only when
            ' Result is read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Because the guard is here, a handler that ignores Error cannot read slot 0 of a
                ' failed request by accident.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for nomadLogin. Result is an RallarexStatus and is only reachable when Error
    ''' is Nothing and Cancelled is False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nomadLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only slot 0 matters here. Any further elements in the array are ignored by this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The exception is stored rather than thrown, so the failure stays hidden until Error or
        ''' Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The guarantee in the summary comes from the call inside this getter, not from the
        ''' declaration itself.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 0 holds some other type, this line throws InvalidCastException after the
                ' failure check has already passed.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for nomadLogout. Result is read the same way as for nomadLogin: a
    ''' RallarexStatus from slot 0 once the failure check passes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nomadLogoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Assigned once in the constructor and never replaced.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A non-Nothing exception given here becomes Error, and Error is what later makes
            ' Result throw.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ReadOnly, so a handler cannot set Result. Only the stored array decides its value.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Nothing here ensures that slot 0 of a failed request holds a status. This call
                ' makes sure such a slot is never read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getCallLog. Result is a CallLogResult rather than an RallarexStatus.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getCallLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' After a successful call, slot 0 holds the CallLogResult.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend access and the base-class arguments follow the same pattern as every other class
        ''' in the file.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed as CallLogResult. A handler learns of a failed request only through the exception
        ''' raised below, not through this value.
        ''' </summary>
        Public ReadOnly Property Result() As CallLogResult
            Get
                ' Example: a handler that first tests e.Error IsNot Nothing avoids the
                ' TargetInvocationException this call would raise.
                Me.RaiseExceptionIfNecessary
                ' The cast runs on each read. Keep the returned value if it is needed several
                ' times.
                Return CType(Me.results(0),CallLogResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getNbUnansweredCall. Result is the NbUCallResult in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getNbUnansweredCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values. Only the reference is kept, so the array is shared with
        ''' whoever built it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor records the state that Error, Cancelled and UserState later
            ' return.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The declared return type is NbUCallResult, so this operation returns no RallarexStatus.
        ''' </summary>
        Public ReadOnly Property Result() As NbUCallResult
            Get
                ' If Cancelled is True and there is no error, this throws
                ' InvalidOperationException instead of returning.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 comes back as the type's default value instead of raising an
                ' error.
                Return CType(Me.results(0),NbUCallResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for modifyCallLog. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class modifyCallLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private, so the raw array is never exposed. Result is the only way to reach it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The exception and the cancellation flag arrive as arguments, not as thrown exceptions,
        ''' so the handler decides when they surface.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Throws before the array is indexed. A failed request with a Nothing results
                ' array therefore reports its real error, not a NullReferenceException.
                Me.RaiseExceptionIfNecessary
                ' CType is an explicit conversion, so this line would stay valid even under Option
                ' Strict On.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for deleteCallLog. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteCallLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Read at index 0 only, after the base-class failure check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Only the reference is kept. Reusing or changing the array for another response would
            ' change what Result returns here.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Example: with Error = ex, this throws a TargetInvocationException whose
                ' InnerException is ex, so the original failure can still be reached.
                Me.RaiseExceptionIfNecessary
                ' An element of any type other than RallarexStatus fails here with
                ' InvalidCastException.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for deleteAllCallLog. Result is the RallarexStatus in slot 0. A failed
    ''' request throws on read rather than returning a status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteAllCallLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Uses the same single-slot layout as deleteCallLog.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' cancelled = True marks the request as aborted. Result then throws instead of reading the
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result changes no state, so it can be read more than once with the same outcome.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' This is where an error stored at construction turns into a thrown exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for notifyCallLog. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class notifyCallLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array the completion was built from, kept as is.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No argument is checked. Nothing values are accepted and matter only when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' The check must come before indexing. Otherwise a cancelled request could report
                ' an index or cast error instead of InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getSDK. Result is an SDKResult. The create, modify and delete
    ''' classes that follow return RallarexStatus instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSDKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' For this operation, slot 0 holds an SDKResult.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor has the same four parameters as the others, and only results is kept in
        ''' this class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Declared as SDKResult. The cast below throws InvalidCastException if slot 0 holds a
        ''' value of another type.
        ''' </summary>
        Public ReadOnly Property Result() As SDKResult
            Get
                ' A handler can test e.Error and e.Cancelled itself to avoid this throw.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 comes back as Nothing, or as the type's default, instead of
                ' raising an error.
                Return CType(Me.results(0),SDKResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for createSDK. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class createSDKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values for createSDK.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The userState given here is returned unchanged by UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' When both an exception and cancelled = True were supplied, the exception wins
                ' and TargetInvocationException is thrown.
                Me.RaiseExceptionIfNecessary
                ' Each read returns whatever slot 0 of the shared array holds at that moment.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for modifySDK. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class modifySDKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Uses the same Object-array storage as createSDK and deleteSDK.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The reference is stored without copying the elements.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' There is no setter, so callers cannot replace the status.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Example: with exception Nothing and cancelled False, nothing is thrown and the
                ' code goes on to the cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for deleteSDK. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteSDKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the deleteSDK response, with the status at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Raises the stored failure before the array is used.
                Me.RaiseExceptionIfNecessary
                ' Index 0 must exist. An empty array raises IndexOutOfRangeException here.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getPhoneBook. Result is the PhoneBookResult in slot 0 and can be
    ''' read only after a successful request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPhoneBookCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values for the phone book request.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The exception, the cancellation flag and the state go to the base class. This class
            ' adds only the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Declared as PhoneBookResult, not as a status.
        ''' </summary>
        Public ReadOnly Property Result() As PhoneBookResult
            Get
                ' A failed or cancelled request throws here, so a handler never gets slot 0 of
                ' such a request from this property.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PhoneBookResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for activateForward. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class activateForwardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The status of the activateForward request sits at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument constructor shape as every class in this file.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Throws TargetInvocationException when Error is set and InvalidOperationException
                ' when only Cancelled is True.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for cancelForward. Result reads a RallarexStatus from slot 0 once the
    ''' failure check passes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelForwardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response array. Only its first element is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the failure state that Result checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Example: cancelled = True with exception Nothing throws
                ' InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' The cast runs only after the check above has returned normally.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getStaticState. Result is an RallarexStaticState from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStaticStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the RallarexStaticState.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Takes the array first, then the base-class values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Declared as RallarexStaticState. Slot 0 must hold that type or Nothing, or the cast
        ''' fails.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStaticState
            Get
                ' Turns a stored error or cancellation into an exception before the state is
                ' returned.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStaticState)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getNomadicState. Result casts slot 0 to NomadicStateResult after
    ''' the failure check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getNomadicStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values. Only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception to the base class is what makes Error non-Nothing for a failed
            ' request.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed as NomadicStateResult. A value of any other type in slot 0 fails the cast.
        ''' </summary>
        Public ReadOnly Property Result() As NomadicStateResult
            Get
                ' With no error and no cancellation, this call does nothing and the cast runs.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),NomadicStateResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for activateDynamicRouting. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class activateDynamicRoutingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the activateDynamicRouting response, with the status at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is checked here. Problems with the array show up only when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' The guard makes an unsuccessful request throw instead of returning whatever sits
                ' in slot 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for cancelDynamicRouting. Result is the RallarexStatus in slot 0, read
    ''' after the failure check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelDynamicRoutingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array as passed in, shared with its creator.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base-class state drives the exceptions that Result may raise.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Read-only, and worked out again on every access.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Error is checked before Cancelled, so a stored exception always takes priority.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getDynamicRouting. Result is the DynamicRoutingResult in slot 0,
    ''' not a status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDynamicRoutingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the DynamicRoutingResult once the request succeeds.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor keeps the exception, the cancellation flag and the caller
            ' state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed as DynamicRoutingResult. The activate and cancel operations above return
        ''' RallarexStatus instead.
        ''' </summary>
        Public ReadOnly Property Result() As DynamicRoutingResult
            Get
                ' Example: Error = ex throws TargetInvocationException with InnerException ex,
                ' before slot 0 is read.
                Me.RaiseExceptionIfNecessary
                ' A mismatched element type raises InvalidCastException here.
                Return CType(Me.results(0),DynamicRoutingResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for activateDoNotDisturb. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class activateDoNotDisturbCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the activateDoNotDisturb response, with the status at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code inside this assembly can construct these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Failed or cancelled requests throw here rather than returning a status.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for cancelDoNotDisturb. Result is the RallarexStatus in slot 0, read
    ''' once the failure check passes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelDoNotDisturbCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response array. Only the reference is stored.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the state that Error, Cancelled and UserState return.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Read-only. Each access repeats the check and the cast.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Cancelled True with no exception throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for makeCall. Result is the RallarexStatus in slot 0. A transport or server
    ''' failure reaches the caller as a TargetInvocationException when Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class makeCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the makeCall response, with the status at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' An exception passed here becomes Error, and Result wraps it when the property is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' This is the call that raises the TargetInvocationException mentioned in the
                ' summary. A cancelled request raises InvalidOperationException instead.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for takeCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class takeCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the takeCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState comes back unchanged through UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' The check comes before the array is indexed, so a Nothing array on a failed
                ' request still reports the real error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for takeCurrentCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class takeCurrentCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the takeCurrentCall response. Only slot 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Declared as RallarexStatus. The value comes straight from slot 0 after the check.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for clearCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class clearCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the clearCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Throws for any stored error or cancellation before the array is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for clearCurrentCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class clearCurrentCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the clearCurrentCall response.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is not validated. A short or Nothing array fails only when Result is read.
        ''' </summary>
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
    ''' Completion arguments for conferenceCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class conferenceCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the conferenceCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' When both an error and a cancellation are recorded, the error is what gets
                ' thrown.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for conferenceCurrentCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class conferenceCurrentCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the conferenceCurrentCall response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Reads Error and Cancelled from the base class and throws if either shows
                ' failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for transferCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class transferCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the transferCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Example: exception Nothing and cancelled False lets the cast below run and
                ' return the status.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for transferCurrentCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class transferCurrentCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the transferCurrentCall response. Only the reference is kept.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Throws instead of reading slot 0 for a failed or cancelled request.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for holdCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class holdCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the holdCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' An error stored at construction is thrown here, wrapped in
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for holdCurrentCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class holdCurrentCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the holdCurrentCall response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Cancellation alone leads to InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for sendDTMF. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class sendDTMFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the sendDTMF status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Guards the read below so that only a successful response is cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for invokeCallBackDuringCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class invokeCallBackDuringCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the invokeCallBackDuringCall response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Failure or cancellation is raised before slot 0 is indexed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for blindTransferCurrentCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class blindTransferCurrentCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the blindTransferCurrentCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' With Error set, this throws TargetInvocationException, whose InnerException
                ' holds the original failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for reconnectCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class reconnectCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reconnectCall response, with the status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' The same failure check as in every class here runs before the cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for invokeIntrudeDuringCall. Result is the RallarexStatus in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class invokeIntrudeDuringCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the invokeIntrudeDuringCall status at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Throws for a stored error first, then for cancellation. Only then is slot 0
                ' read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for deflectCall. Result is the RallarexStatus in slot 0. Like every class
    ''' here, reading it after a failed or cancelled request throws instead of returning.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deflectCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the deflectCall response. Only index 0 is used.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The exception and cancellation flag are stored, not thrown, until Error, Cancelled or
        ''' Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty array raises IndexOutOfRangeException, and a value of another type
                ' raises InvalidCastException.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
End Namespace
