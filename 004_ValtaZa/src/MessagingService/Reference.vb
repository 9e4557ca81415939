' Supplies the typed payloads and completion-event arguments for a SOAP client of a messaging
' service. Two small classes extend IMResult with an integer position that XmlSerializer reads and
' writes under a fixed SOAP-encoded namespace. Every other class wraps the outcome of one
' asynchronous call. Its constructor takes the raw object array from the call plus the error,
' cancellation flag and user state. Its Result property later checks that error and cancellation
' state before casting the first array element to that operation's own return type. The classes
' share no state; each instance holds only the array reference it was given.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MessagingService
    
    ''' <summary>
    ''' SoapType puts this type in the namespace named there when XmlSerializer writes or reads it
    ''' in SOAP-encoded form, so changing that namespace changes how the type is identified on the
    ''' wire. Serializable lets runtime serializers accept instances. DebuggerStepThrough makes the
    ''' debugger step over its accessors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>  _
    Public Class IMFastForwardResult
        Inherits IMResult
        
        ''' <summary>
        ''' Backing store for position. A new instance starts at 0, so a response that omits the
        ''' value leaves position at 0 rather than Nothing.
        ''' </summary>
        Private positionField As Integer
        
        ''' <summary>
        ''' There is no SoapElement attribute, so the serializer uses the member name itself as the
        ''' element name. Renaming this property, even only its casing, changes what is sent and
        ''' expected on the wire.
        ''' </summary>
        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set
                ' Any Integer is stored as given with no range check, so negative values pass
                ' through unchanged.
                Me.positionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as IMFastForwardResult: an IMResult with one extra Integer position, under the
    ''' same SOAP namespace. It is a distinct type, though: playCompletedEventArgs casts to this
    ''' class and fastforwardCompletedEventArgs casts to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/messaging/types")>  _
    Public Class IMPlayResult
        Inherits IMResult
        
        ''' <summary>
        ''' Starts at 0 on a new instance, as in IMFastForwardResult, so an absent value cannot be
        ''' told apart from a real position of 0.
        ''' </summary>
        Private positionField As Integer
        
        Public Property position() As Integer
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the login call. As in every CompletedEventArgs class here, the base
    ''' AsyncCompletedEventArgs keeps Error, Cancelled and UserState. This class adds only the raw
    ''' result array and a typed view over its first element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the call, in order; only index 0 is ever read. The array reference
        ''' is stored as passed, not copied, so later changes to it by whoever built it show through
        ''' Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to the declaring assembly. The array is accepted without any
        ''' length or type check, so a mismatch shows up only when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Visual Basic requires the base constructor call first. It records the error,
            ' cancellation flag and user state that RaiseExceptionIfNecessary inspects later.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Login returns RallarexSessionResult, a type no other call in this file returns.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexSessionResult
            Get
                ' If Error is set, this throws a TargetInvocationException wrapping that error;
                ' otherwise, if Cancelled is True, it throws InvalidOperationException. Only when
                ' neither holds does the getter touch the array. Doing this check first means a
                ' failed call reports its own error, not an index or cast error from an incomplete
                ' array.
                Me.RaiseExceptionIfNecessary
                ' Reads element 0 and converts it with CType. A Nothing element yields Nothing, an
                ' object of another class raises InvalidCastException, and a Nothing or empty
                ' array raises NullReferenceException or IndexOutOfRangeException. Example:
                ' results = {session}, Error Nothing, Cancelled False returns session unchanged.
                Return CType(Me.results(0),RallarexSessionResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for hangup. Built the same way as loginCompletedEventArgs; only the
    ''' type that Result casts to differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class hangupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed as the base IMResult. IMPlayResult and IMFastForwardResult inherit from it, so an
        ''' element of either would also pass this cast. It would come back typed as the base, and
        ''' position would need a further cast to reach.
        ''' </summary>
        Public ReadOnly Property Result() As IMResult
            Get
                ' The exception is raised again on every read of Result for a failed or cancelled
                ' call. Handlers should test Error and Cancelled first if they must not throw.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class subscribeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array without checking its length. If the call produced fewer values than
        ''' Result expects, the failure appears at the first read of Result, not here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Subscribe returns RallarexStatus rather than IMResult. Unsubscribe, modifyVoiceMail,
        ''' notifyVoiceMail and setMailBox return the same type.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' A successful call whose first slot is Nothing gives the caller Nothing here, not
                ' an exception, so a handler must check for it before using the status.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for unsubscribe. Result has the same RallarexStatus type as in
    ''' subscribe, so handlers for the pair can share the code that reads it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class unsubscribeCompletedEventArgs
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
    ''' Completion arguments for getCapabilities, the one class in this set whose Result is
    ''' IMCapabilities.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getCapabilitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMCapabilities
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be an IMCapabilities or Nothing; anything else fails the cast at
                ' this point.
                Return CType(Me.results(0),IMCapabilities)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' getStatus uses the general IMResult payload. hangup, stop, record, forward, append, cancel
    ''' and callback use it too, eight operations in all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for play. Result is typed as IMPlayResult, so a handler can read
    ''' position straight from it without a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class playCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMPlayResult
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 held a plain IMResult instead of an IMPlayResult, CType would raise
                ' InvalidCastException here, because a base instance cannot be narrowed to a
                ' subclass.
                Return CType(Me.results(0),IMPlayResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' fastforward pairs with IMFastForwardResult the same way play pairs with IMPlayResult. Both
    ''' subclasses carry position, but neither converts to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class fastforwardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMFastForwardResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMFastForwardResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' fastbackward's Result type is IMFastBackwardResult, not fastforward's type. A single handler
    ''' serving both directions therefore has to branch on which arguments class it received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class fastbackwardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMFastBackwardResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The same rules apply as in every getter here: errors and cancellation are raised
                ' first, then element 0 must be an IMFastBackwardResult or Nothing.
                Return CType(Me.results(0),IMFastBackwardResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for stop, which returns the base IMResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class stopCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for pause, which returns IMPauseResult instead of the base IMResult
    ''' used by stop.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class pauseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMPauseResult
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element returns Nothing here, so code reading members of the pause
                ' result needs a null check even after a successful call.
                Return CType(Me.results(0),IMPauseResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for record, which returns the general IMResult like hangup and stop.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class recordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' forward returns IMResult, while forwardNoHeader returns IMForwardNoHeaderResult. The two
    ''' arguments classes are not interchangeable even though the operation names overlap.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class forwardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for append, another operation that returns the base IMResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class appendCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for send, whose Result is typed as IMSendResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class sendCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMSendResult
            Get
                Me.RaiseExceptionIfNecessary
                ' An element of any type other than IMSendResult, or a subclass of it, fails the
                ' cast here with InvalidCastException.
                Return CType(Me.results(0),IMSendResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for forwardNoHeader. The typed Result sets it apart from
    ''' forwardCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class forwardNoHeaderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMForwardNoHeaderResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMForwardNoHeaderResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The inherited Cancelled flag is whatever was passed to the constructor. It says whether the
    ''' asynchronous invocation was cancelled, not what this cancel operation did. A cancel call
    ''' that completes normally is read through Result like any other call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for callback, which returns the base IMResult like cancel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class callbackCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' loadMessages and getCounters both return IMMsgCounters, so the same handling code fits
    ''' either arguments class once Result has been read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loadMessagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMMsgCounters
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMMsgCounters)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getCounters. Its Result type matches
    ''' loadMessagesCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getCountersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMMsgCounters
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMMsgCounters)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getMessages. Here Result is an array of IMMsgHeader, not a single
    ''' object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getMessagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMMsgHeader()
            Get
                Me.RaiseExceptionIfNecessary
                ' Array covariance lets this cast accept an IMMsgHeader array or an array of a
                ' subclass of it. An Object array holding headers would still raise
                ' InvalidCastException. A Nothing element gives Nothing, which handlers must tell
                ' apart from a valid empty array of length 0.
                Return CType(Me.results(0),IMMsgHeader())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getMessageUrl. Result is a String array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getMessageUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' As with getMessages, the stored element must really be a String array. A
                ' zero-length array is a valid result and differs from Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for getDraftUrl. It returns an IMGetResult object, not a String array
    ''' like getMessageUrl.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDraftUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IMGetResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IMGetResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for e_MailNotif. Result is a MailNotifEvent, not any of the IM result
    ''' types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class e_MailNotifCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MailNotifEvent
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast accepts only a MailNotifEvent, a subclass of it, or Nothing in element
                ' 0.
                Return CType(Me.results(0),MailNotifEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for e_MailBoxState. It has its own MailBoxStateEvent result type,
    ''' separate from e_MailNotif's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class e_MailBoxStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MailBoxStateEvent
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MailBoxStateEvent)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for modifyVoiceMail, one of the five classes here whose Result is
    ''' RallarexStatus.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class modifyVoiceMailCompletedEventArgs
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
    ''' Completion arguments for notifyVoiceMail. It shares the RallarexStatus result type with
    ''' modifyVoiceMail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class notifyVoiceMailCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getMailBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The read returns GetMailBoxResult, while the matching setMailBox returns only RallarexStatus.
        ''' </summary>
        Public ReadOnly Property Result() As GetMailBoxResult
            Get
                ' As everywhere else, a failed or cancelled getMailBox call throws here before the
                ' array is examined.
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be a GetMailBoxResult or Nothing. A RallarexStatus, as produced
                ' by setMailBox, would fail this cast.
                Return CType(Me.results(0),GetMailBoxResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for setMailBox. It is the last of the five classes typed to
    ''' RallarexStatus, so code that reads Result from any of them works the same way here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setMailBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the status as stored, or Nothing if the first slot was empty. Reading it
                ' again returns the same object, since the array is not replaced after
                ' construction.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
End Namespace
