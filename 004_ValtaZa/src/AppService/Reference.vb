' Defines the SOAP-encoded data contracts sent to and received from a remote application web
' service, plus the completion arguments for its asynchronous calls. The data classes are
' field-backed property bags that XmlSerializer writes to, or fills from, SOAP-encoded messages in
' one shared types namespace. Several result classes nest a RallarexStatus beside their payload.
' Each completed-event class keeps the raw results array with any error or cancellation flag. Its
' Result property lets the base class throw for those cases before casting element 0 to the call's
' return type.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AppService
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class RallarexStatus
        
        ''' <summary>
        ''' Integer is a value type, so a status whose code element never arrives reads as 0 rather
        ''' than Nothing; through this class alone a missing code cannot be told apart from an
        ''' explicit 0.
        ''' </summary>
        Private codeField As Integer
        
        ''' <summary>
        ''' Stays Nothing until set or deserialized, and nothing here keeps label consistent with
        ''' code.
        ''' </summary>
        Private labelField As String
        
        '''<remarks/>
        Public Property code() As Integer
            Get
                Return Me.codeField
            End Get
            Set
                ' No range check on assignment: any Integer, negatives included, is stored as
                ' given and serialized unchanged.
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class ValidityEvent
        
        ''' <summary>
        ''' The only member of ValidityEvent, so the event tells a receiver nothing beyond which
        ''' session string it concerns.
        ''' </summary>
        Private sessionIdField As String
        
        '''<remarks/>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                ' Stored as given; an empty string and Nothing are kept distinct here, and any
                ' meaning they carry is left to the receiver.
                Me.sessionIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class StopEvent
        
        ''' <summary>
        ''' StopEvent has the same single-string shape as ValidityEvent. The two differ only in SOAP
        ''' type name, so one cannot be assigned to the other without copying the string across.
        ''' </summary>
        Private sessionIdField As String
        
        '''<remarks/>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class User
        
        ''' <summary>
        ''' All four User fields are Strings that start as Nothing, and each is filled
        ''' independently. A response that omits any of them leaves just that property Nothing.
        ''' </summary>
        Private nameField As String
        
        Private firstNameField As String
        
        Private loginNameField As String
        
        ''' <summary>
        ''' Held as text rather than a number, so leading zeros and symbols such as a plus sign
        ''' survive a round trip through serialization.
        ''' </summary>
        Private mainNumberField As String
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mainNumber() As String
            Get
                Return Me.mainNumberField
            End Get
            Set
                Me.mainNumberField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class GetUsersAppResult
        
        ''' <summary>
        ''' The nested RallarexStatus is Nothing when the response has no status element. Check the
        ''' reference before reading status.code.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' Reported separately from users, and nothing in this class ties total to users.Length.
        ''' Read each value for its own purpose rather than deriving one from the other.
        ''' </summary>
        Private totalField As Integer
        
        ''' <summary>
        ''' May be Nothing when the response has no users element. Check the reference before
        ''' reading Length or looping with For Each, which throws on Nothing.
        ''' </summary>
        Private usersField() As User
        
        '''<remarks/>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property total() As Integer
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property users() As User()
            Get
                Return Me.usersField
            End Get
            Set
                ' Stores the caller's array reference, not a copy. Later changes to that array's
                ' elements are therefore visible through users and are what gets serialized.
                Me.usersField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class SubscribersNumberResult
        
        ''' <summary>
        ''' Same pattern as the status in GetUsersAppResult: a reference that can be Nothing,
        ''' carried beside the numeric payload.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' Defaults to 0 when no total element arrives, the same value as a genuine count of zero.
        ''' </summary>
        Private totalField As Integer
        
        '''<remarks/>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property total() As Integer
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class RestartSubscribeAppInvoke
        
        Private applicationIdField As String
        
        ''' <summary>
        ''' A String here, whereas StartSubscribeResult and StopSubscribeInvoke hold subscribeId as
        ''' Long. Passing one of those ids here needs an explicit conversion, for example 42L
        ''' becoming "42".
        ''' </summary>
        Private subscribeIdField As String
        
        '''<remarks/>
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property subscribeId() As String
            Get
                Return Me.subscribeIdField
            End Get
            Set
                ' Stored as given, with no check that the text is numeric.
                Me.subscribeIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class StopSubscribeInvoke
        
        Private applicationIdField As String
        
        ''' <summary>
        ''' A 64-bit value matching StartSubscribeResult.subscribeId, so an id returned by a start
        ''' call can be assigned here directly.
        ''' </summary>
        Private subscribeIdField As Long
        
        '''<remarks/>
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property subscribeId() As Long
            Get
                Return Me.subscribeIdField
            End Get
            Set
                Me.subscribeIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class StartSubscribeResult
        
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' A Long that stays 0 unless the response supplies it. Read it together with status, since
        ''' 0 alone does not show whether a subscription was created.
        ''' </summary>
        Private subscribeIdField As Long
        
        '''<remarks/>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property subscribeId() As Long
            Get
                Return Me.subscribeIdField
            End Get
            Set
                Me.subscribeIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class RallarexLogonResult
        
        ''' <summary>
        ''' Same nullable nested status as the other result classes. Every other field of the logon
        ''' result is independent of it and may still be set or Nothing.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' A plain string. The event classes carry a sessionId of the same type, so matching an
        ''' event to this logon is an ordinary string comparison.
        ''' </summary>
        Private sessionIdField As String
        
        Private userNameField As String
        
        Private nameField As String
        
        Private firstNameField As String
        
        Private lineNumberField As String
        
        Private newAddressField As String
        
        ''' <summary>
        ''' A Long, though it is named as a port. Assigning it to an Integer or a 16-bit type needs
        ''' a narrowing conversion, and CInt or CShort throws OverflowException when the value is
        ''' out of range.
        ''' </summary>
        Private newPortField As Long
        
        '''<remarks/>
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property lineNumber() As String
            Get
                Return Me.lineNumberField
            End Get
            Set
                Me.lineNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property newAddress() As String
            Get
                Return Me.newAddressField
            End Get
            Set
                Me.newAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property newPort() As Long
            Get
                Return Me.newPortField
            End Get
            Set
                Me.newPortField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="xmlapi.alcatel.com/app/types")>  _
    Public Class AppLogin
        
        Private applicationIdField As String
        
        Private lineNumberField As String
        
        ''' <summary>
        ''' Nullable(Of Boolean) gives three states: True, False and Nothing. Together with the
        ''' SoapElement IsNullable setting on the property, Nothing is meant to be written as an
        ''' explicit nil element rather than dropped.
        ''' </summary>
        Private competingSessionField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' Follows the XmlSerializer name-plus-Specified convention: when this flag is False, the
        ''' CompetingSession element is left out of the message entirely. Setting CompetingSession
        ''' alone does not change the flag, so set both.
        ''' </summary>
        Private competingSessionFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property lineNumber() As String
            Get
                Return Me.lineNumberField
            End Get
            Set
                Me.lineNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property CompetingSession() As System.Nullable(Of Boolean)
            Get
                Return Me.competingSessionField
            End Get
            Set
                ' Assigning a value here does not set CompetingSessionSpecified. With the flag
                ' still False, the value is not sent.
                Me.competingSessionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property CompetingSessionSpecified() As Boolean
            Get
                ' SoapIgnore keeps this flag out of the message itself; it only steers whether
                ' CompetingSession is written.
                Return Me.competingSessionFieldSpecified
            End Get
            Set
                Me.competingSessionFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class logoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw return values of the finished call, with the method's return value expected at
        ''' index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments. That is normally
        ''' the code completing the asynchronous call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the error, the cancelled flag and the caller's user state.
            ' RaiseExceptionIfNecessary later consults the first two.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                ' Throws before any cast when the call failed or was cancelled. On those paths
                ' results may not hold a usable value, so this order matters.
                Me.RaiseExceptionIfNecessary
                ' CType throws InvalidCastException if element 0 is another type, while a Nothing
                ' element comes back as Nothing, so check the returned status before using it.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginFromAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference as passed, without copying it.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexLogonResult
            Get
                ' A failed call surfaces here when Result is read, not when the event is raised.
                ' Handlers can check the Error property first to avoid catching.
                Me.RaiseExceptionIfNecessary
                ' A logon result's nested status and strings can each still be Nothing even after
                ' this cast succeeds.
                Return CType(Me.results(0),RallarexLogonResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class startSubscribeAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As StartSubscribeResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The start call's Result is a StartSubscribeResult, whose subscribeId is the Long
                ' that StopSubscribeInvoke accepts.
                Return CType(Me.results(0),StartSubscribeResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class stopSubscribeAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary
                ' The stop call returns only a RallarexStatus, with no payload beside it.
                Return CType(Me.results(0),RallarexStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class restartSubscribeAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As StartSubscribeResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts to StartSubscribeResult, the same result type used by the start call, so
                ' both completions can share handling code.
                Return CType(Me.results(0),StartSubscribeResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class countSubscribersNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SubscribersNumberResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading Result more than once repeats the check and the cast, but the same
                ' object comes back each time.
                Return CType(Me.results(0),SubscribersNumberResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getUsersAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetUsersAppResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The GetUsersAppResult returned here may still carry a Nothing users array, which
                ' needs the check described on that field.
                Return CType(Me.results(0),GetUsersAppResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class e_newSessionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As StopEvent
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to StopEvent.
                Return CType(Me.results(0),StopEvent)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class e_sessionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As StopEvent
            Get
                Me.RaiseExceptionIfNecessary
                ' Also casts to StopEvent, so a handler receives the same type for this completion
                ' as for the new-session one.
                Return CType(Me.results(0),StopEvent)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class e_sessionValidityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValidityEvent
            Get
                Me.RaiseExceptionIfNecessary
                ' The only completion here whose result is a ValidityEvent. A handler written for
                ' StopEvent cannot take this value directly.
                Return CType(Me.results(0),ValidityEvent)
            End Get
        End Property
    End Class
    
End Namespace
