' Wraps the outcome of each asynchronous phone-service operation for its completion handler. Every
' class stores the untyped results array passed to its Friend constructor, passes the error,
' cancellation flag and caller token to AsyncCompletedEventArgs, and exposes a typed Result read
' from element 0. Control flows one way: code in the same assembly builds the object once a call
' finishes, and a handler then reads Error, Cancelled or UserState and, only when the call
' succeeded, Result. Reading Result first calls RaiseExceptionIfNecessary, so a failed or
' cancelled call throws instead of returning a value. The classes share no state, and they differ
' from one another only in the type Result casts to. Option Strict Off permits implicit narrowing,
' but every cast here is written out with CType, so the typed results do not depend on that
' setting.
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
    ''' Outcome of pickupCall, with a RallarexStatus Result. The attributes make the debugger step
    ''' over these members and make design tools open the file as code rather than in a visual
    ''' designer; they do not affect how results are stored or cast. Every class below repeats this
    ''' layout, so a change to how results are read has to be made in each class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class pickupCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw values of the finished call, untyped. Result reads only element 0, and any further
        ''' elements are kept but ignored. Nothing checks the array for length or Nothing when it is
        ''' stored, so its shape is up to the code that builds this object.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create the object; handlers elsewhere only
        ''' receive it. The exception, flag and token are forwarded without being examined. A set
        ''' exception alongside a filled results array is allowed here and is resolved later by
        ''' Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Hands the exception to Error, the flag to Cancelled and the token to UserState on
            ' the base class. UserState lets a handler match this completion to the call that
            ' started it when several calls share one handler.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the same array object, not a copy, so if the code that built this object later
            ' changes the array's contents, Result sees the change.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Not cached: each read checks the error state again and casts element 0 again. Repeated
        ''' reads of a failed call therefore throw every time, and repeated reads of a good call
        ''' return the same element.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Runs before the array is touched. If Error is set, it throws a
                ' TargetInvocationException whose InnerException is that error. If Error is
                ' Nothing and Cancelled is True, it throws InvalidOperationException. If both are
                ' set, the TargetInvocationException wins because Error is checked first, and if
                ' neither is set the read falls through to the cast. Without this step, a failed
                ' call would surface as whatever indexing or casting results happens to throw.
                Me.RaiseExceptionIfNecessary
                ' Edge cases of the read: if results is Nothing this throws
                ' NullReferenceException, an empty array throws IndexOutOfRangeException, and an
                ' element of another type throws InvalidCastException. A Nothing element passes
                ' the cast without error. For example, results holding one RallarexStatus value
                ' returns that value.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of groupPickup. It has the same layout and error rules as
    ''' pickupCallCompletedEventArgs, and Result is also an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class groupPickupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the group pickup reply; as with every results field here, only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Error is checked before Cancelled here too, so a handler that tests Error first,
                ' then Cancelled, and only then reads Result never reaches this throw.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getCallInfo. Result is a CallInfoResult rather than an RallarexStatus, so handlers for
    ''' the status-only calls do not fit here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getCallInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is turned into the CallInfoResult; the array is neither copied nor
        ''' validated.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CallInfoResult
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 holds a RallarexStatus or any other unrelated type, this cast
                ' throws InvalidCastException rather than returning Nothing, because CType, unlike
                ' TryCast, does not fail quietly.
                Return CType(Me.results(0),CallInfoResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getCallCapabilities, whose Result is a CallCapabilitiesResult. Its layout matches
    ''' getCurrentCallCapabilitiesCompletedEventArgs, but each class exposes its own Result type, so
    ''' handler code has to read Result through the matching class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getCallCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CallCapabilitiesResult
            Get
                ' A cancelled call throws InvalidOperationException here, so a handler should
                ' check Cancelled before it reads Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CallCapabilitiesResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getCurrentCallCapabilities. Result is a CurrentCallCapabilitiesResult, checked
    ''' and cast the same way as in the other wrappers.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getCurrentCallCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CurrentCallCapabilitiesResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be a CurrentCallCapabilitiesResult or convert to one; otherwise
                ' the cast throws InvalidCastException.
                Return CType(Me.results(0),CurrentCallCapabilitiesResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getCallState. Result is an RallarexCallState taken from element 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getCallStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The arguments are stored as given. A cancelled completion still keeps its results array,
        ''' but Result never returns it, because the check below throws first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexCallState
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast straight to RallarexCallState with no default, so a missing
                ' reply shows up as an exception from the indexing rather than as a fallback
                ' state.
                Return CType(Me.results(0),RallarexCallState)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getDeviceStatus. Result is a DeviceStatusResult taken from element 0 after the
    ''' error check.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getDeviceStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DeviceStatusResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DeviceStatusResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getPhoneSetProgrammingCapabilities. Result is an
    ''' RallarexPhoneSetProgrammingCapabilities.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getPhoneSetProgrammingCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexPhoneSetProgrammingCapabilities
            Get
                ' Reading Result in a handler for a failed call throws here, so a handler that
                ' must not throw should read Error first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexPhoneSetProgrammingCapabilities)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of activatePersonalAttendant. Like the other personal attendant setters, Result is
    ''' only an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class activatePersonalAttendantCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' The returned RallarexStatus is the service's own reply. It is reached only when
                ' Error is Nothing and Cancelled is False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of cancelPersonalAttendant. Result is an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class cancelPersonalAttendantCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Keeps the same check-then-cast order. Moving the cast above this line would let
                ' a failed call throw from the array instead of reporting its own error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getPersonalAttendant. This is the only personal attendant wrapper whose Result is
    ''' not an RallarexStatus; it returns a PersonalAttendantResult.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getPersonalAttendantCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PersonalAttendantResult
            Get
                Me.RaiseExceptionIfNecessary
                ' A handler that stores Result should not assume a value is present, because the
                ' cast does not reject a Nothing element at index 0.
                Return CType(Me.results(0),PersonalAttendantResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of setPersonalAttendant. Result is an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class setPersonalAttendantCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The userState passed here is what a handler uses to tell several pending
        ''' setPersonalAttendant calls apart, and it passes through unchanged.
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
    ''' Wraps a completion whose Result is a CallEvent rather than a reply status. Its layout and
    ''' error rules match the request wrappers, so the same handler pattern applies: check Error and
    ''' Cancelled, then read Result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_callStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CallEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CallEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a PhoneStaticStateEvent. The next class has the same layout but casts to
    ''' PhoneStaticStateEvent2, so code that handles both has to read each Result through its own
    ''' class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_phoneStaticStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PhoneStaticStateEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PhoneStaticStateEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Counterpart of e_phoneStaticStateCompletedEventArgs whose element 0 is cast to
    ''' PhoneStaticStateEvent2. Apart from that type, the two classes are identical.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_phoneStaticState2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PhoneStaticStateEvent2
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PhoneStaticStateEvent2)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a NomadeStateEvent, taken from element 0 after the error check.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_nomadeStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As NomadeStateEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),NomadeStateEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a PersonalAttendantStateEvent. The completion rules are the same as for the
    ''' personal attendant requests above.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_personalAttendantStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PersonalAttendantStateEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PersonalAttendantStateEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is an UnansweredCallEvent. A cancelled completion throws InvalidOperationException
    ''' when Result is read.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_unanswdCallNotifCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UnansweredCallEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UnansweredCallEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a callChangedEvent; nothing beyond element 0 is read.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class e_callChangeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As callChangedEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),callChangedEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getCallRecordCapabilities. Result is an RallarexCallRecordCapabilities.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getCallRecordCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The arguments pass straight to the base class and the field with no checks, as in every
        ''' other constructor in this namespace.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexCallRecordCapabilities
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexCallRecordCapabilities)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of startRecord. The start, stop, pause, continue and cancel record wrappers all
    ''' return only an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class startRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' A handler that takes the shared AsyncCompletedEventArgs base type can serve all
                ' five record wrappers for Error, Cancelled and UserState, but it must cast to
                ' this class to reach Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of stopRecord. Result is an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class stopRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the stopRecord reply, with its status at index 0.
        ''' </summary>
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
    ''' Outcome of pauseRecord. Result is an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class pauseRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result has the same status type as the other record wrappers, so pause and continue
        ''' outcomes can be compared without conversion.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of continueRecord. Result is an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class continueRecordCompletedEventArgs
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
    ''' Outcome of cancelRecord. Result is an RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class cancelRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' As with every Result here, this throws before the cast when the call itself
                ' failed or was cancelled, which is separate from any status the service returns.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of getRecordState. Unlike the record control wrappers, its Result is a
    ''' RecordStateResult rather than a RallarexStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getRecordStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RecordStateResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must hold a RecordStateResult; any other type makes this cast throw
                ' InvalidCastException.
                Return CType(Me.results(0),RecordStateResult)
            End Get
        End Property
    End Class
    
End Namespace
