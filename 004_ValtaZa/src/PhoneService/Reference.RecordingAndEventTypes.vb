' Wraps four SOAP RPC operations that act on a recording by session id (pause, continue, cancel,
' read state), and defines the serializable types that carry requests, results and pushed events.
' Each operation can be called three ways, and each way ends in the SoapHttpClientProtocol base: a
' blocking call through Invoke, a Begin/End pair through BeginInvoke and EndInvoke, and an
' event-based call through InvokeAsync whose completion callback raises a matching Completed
' event. The event path keeps one completion delegate per operation; it is created on first use
' and then reused. The data classes are field-backed property bags. Their SOAP type namespace and
' their class and property names decide how they appear on the wire.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Blocking call that sends the session id as the only RPC argument and waits for the
        ''' reply. The reply's return part is bound to the element named "status", so it lands in
        ''' results at index 0. Server faults come back as exceptions thrown from Invoke, not as a
        ''' status value, so callers must handle both.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("pauseRecord", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function pauseRecord(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Invoke uses this string to find the serialization info for the method, so it must
            ' stay equal to this method's own name. The argument array must list the parameters in
            ' declaration order.
            Dim results() As Object = Me.Invoke("pauseRecord", New Object() {sessionId})
            ' CType narrows the boxed reply to RallarexStatus. If the reply has no status element,
            ' this returns Nothing rather than throwing, so callers should check before reading
            ' code or label.
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the reply arrives, and
        ''' asyncState comes back on the returned IAsyncResult. Every Begin call must be matched by
        ''' EndpauseRecord with the same IAsyncResult to collect the result.
        ''' </summary>
        Public Function BeginpauseRecord(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("pauseRecord", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndpauseRecord(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke waits if the reply has not arrived yet and rethrows any failure from the
            ' request. Errors therefore surface here, not in BeginpauseRecord.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state. Completions started this way
        ''' carry no token that can tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub pauseRecordAsync(ByVal sessionId As String)
            Me.pauseRecordAsync(sessionId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based variant that delivers its outcome through pauseRecordCompleted, so handlers
        ''' should be attached before calling. userState is handed back unchanged in the event
        ''' arguments, and CancelAsync uses the same value to pick the call to abort.
        ''' </summary>
        Public Overloads Sub pauseRecordAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The completion delegate is created once and cached on the instance. Later calls to
            ' this method reuse it instead of allocating a new delegate each time.
            If (Me.pauseRecordOperationCompleted Is Nothing) Then
                Me.pauseRecordOperationCompleted = AddressOf Me.OnpauseRecordOperationCompleted
            End If
            ' The base class captures the current synchronization context here, so in a UI
            ' application the completion, and the event raised from it, runs on the thread that
            ' made this call.
            Me.InvokeAsync("pauseRecord", New Object() {sessionId}, Me.pauseRecordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each InvokeAsync call, whether the request succeeded, failed or was
        ''' cancelled. arg is the InvokeCompletedEventArgs the base class built for that call.
        ''' </summary>
        Private Sub OnpauseRecordOperationCompleted(ByVal arg As Object)
            ' When nothing is subscribed, the event is not raised. The outcome, including any
            ' error, is then not reported anywhere.
            If (Not (Me.pauseRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the raw results array, the error, the cancelled flag and the user state
                ' into the operation-specific argument type, so handlers get a typed result. For
                ' example, a call started with userState "A" that fails on the network arrives
                ' with Error set, Cancelled False and UserState "A".
                RaiseEvent pauseRecordCompleted(Me, New pauseRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as pauseRecord, but for the continueRecord operation. The single session id
        ''' argument goes out, and a RallarexStatus comes back from results at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("continueRecord", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function continueRecord(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The operation name string must keep matching this method's name, for the same lookup
            ' reason as in pauseRecord.
            Dim results() As Object = Me.Invoke("continueRecord", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' The callback of this Begin call can run on a thread-pool thread rather than the caller's
        ''' thread. Code that touches UI state must marshal back itself, unlike the event-based
        ''' path.
        ''' </summary>
        Public Function BegincontinueRecord(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("continueRecord", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndcontinueRecord(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Must receive the IAsyncResult returned by BegincontinueRecord. Failures of that
            ' request are rethrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so any handler that needs to tell overlapping calls apart
        ''' should use the two-argument overload.
        ''' </summary>
        Public Overloads Sub continueRecordAsync(ByVal sessionId As String)
            Me.continueRecordAsync(sessionId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Outcome is reported through continueRecordCompleted. The delegate below is cached
        ''' exactly as for pauseRecord.
        ''' </summary>
        Public Overloads Sub continueRecordAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.continueRecordOperationCompleted Is Nothing) Then
                Me.continueRecordOperationCompleted = AddressOf Me.OncontinueRecordOperationCompleted
            End If
            Me.InvokeAsync("continueRecord", New Object() {sessionId}, Me.continueRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OncontinueRecordOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached, so a failed continueRecord with no
            ' subscriber goes unnoticed.
            If (Not (Me.continueRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base arguments in continueRecordCompletedEventArgs, which keeps Error,
                ' Cancelled and UserState from the original call.
                RaiseEvent continueRecordCompleted(Me, New continueRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call for cancelRecord. It takes only the session id and, like the other record
        ''' operations, returns the server's RallarexStatus bound to the element "status".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelRecord", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function cancelRecord(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            Dim results() As Object = Me.Invoke("cancelRecord", New Object() {sessionId})
            ' A reply without a status element yields Nothing here. Check it before reading code.
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BegincancelRecord(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of the cancelRecord pair. Pass the returned IAsyncResult to
            ' EndcancelRecord to collect the status or the exception.
            Return Me.BeginInvoke("cancelRecord", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndcancelRecord(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Waits for the reply if it is still pending and rethrows any failure of the request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub cancelRecordAsync(ByVal sessionId As String)
            Me.cancelRecordAsync(sessionId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based cancelRecord. Its completion arrives through cancelRecordCompleted, carrying
        ''' the userState given here.
        ''' </summary>
        Public Overloads Sub cancelRecordAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazily caches the completion delegate for this operation, separate from the
            ' delegates of the other three operations.
            If (Me.cancelRecordOperationCompleted Is Nothing) Then
                Me.cancelRecordOperationCompleted = AddressOf Me.OncancelRecordOperationCompleted
            End If
            Me.InvokeAsync("cancelRecord", New Object() {sessionId}, Me.cancelRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelRecordOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, nothing is raised, and the status or error of the
            ' cancel request is lost.
            If (Not (Me.cancelRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Re-packs the base results into cancelRecordCompletedEventArgs for typed access
                ' in handlers.
                RaiseEvent cancelRecordCompleted(Me, New cancelRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other three operations, this reply is compound: the return element is named
        ''' "result" and maps to RecordStateResult, which pairs a RallarexStatus with a RecordState
        ''' value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getRecordState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getRecordState(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RecordStateResult
            Dim results() As Object = Me.Invoke("getRecordState", New Object() {sessionId})
            ' The cast targets RecordStateResult, so the declared return type, the SoapElement
            ' name and this cast have to change together. Otherwise the reply cannot be bound.
            Return CType(results(0),RecordStateResult)
        End Function
        
        Public Function BegingetRecordState(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of getRecordState. The matching End method expects the IAsyncResult
            ' returned here.
            Return Me.BeginInvoke("getRecordState", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndgetRecordState(ByVal asyncResult As System.IAsyncResult) As RecordStateResult
            ' Rethrows any request failure. A reply from a status-only operation passed in here
            ' would fail the cast to RecordStateResult with InvalidCastException.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RecordStateResult)
        End Function
        
        Public Overloads Sub getRecordStateAsync(ByVal sessionId As String)
            Me.getRecordStateAsync(sessionId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result arrives through getRecordStateCompleted. When several state queries are in
        ''' flight, distinct userState values are the only way to match each event to its request.
        ''' </summary>
        Public Overloads Sub getRecordStateAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Caches the completion delegate on first use, as for the other operations.
            If (Me.getRecordStateOperationCompleted Is Nothing) Then
                Me.getRecordStateOperationCompleted = AddressOf Me.OngetRecordStateOperationCompleted
            End If
            Me.InvokeAsync("getRecordState", New Object() {sessionId}, Me.getRecordStateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetRecordStateOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the state reply is discarded.
            If (Not (Me.getRecordStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base results so handlers can read the RecordStateResult with the
                ' operation's own args type.
                RaiseEvent getRecordStateCompleted(Me, New getRecordStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base CancelAsync but only forwards to it. The pending event-based call started
        ''' with this userState is aborted, and its Completed event, if handled, reports Cancelled
        ''' as True. Begin/End calls are not affected by this method.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports whether url names the local machine on a port of 1024 or above. Nothing or an
        ''' empty string returns False before any parsing. Otherwise the URL is parsed, and both the
        ''' port and host tests must pass. For example, host localhost with port 8080 gives True.
        ''' Host LOCALHOST with port 1024 also gives True, because the host compare ignores case and
        ''' 1024 passes the &gt;= test. Host localhost with no port gives False, because the http
        ''' default port 80 fails the port test.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' The empty check uses reference comparison with String.Empty, so it relies on the
            ' empty string being the shared instance.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException. There is no catch here, so the exception reaches the caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Login name and password pair. With no TypeName on the SoapType attribute, the class name
    ''' itself becomes the wire type name, so renaming this class, like the others here, changes
    ''' what the service sees. Values are sent exactly as assigned; these properties do no checking
    ''' or transformation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class UserLogin
        
        ''' <summary>
        ''' Backing field for loginName. It stays Nothing until set, and that is what gets
        ''' serialized if it is never assigned.
        ''' </summary>
        Private loginNameField As String
        
        Private passwordField As String
        
        Public Property loginName() As String
            Get
                Return Me.loginNameField
            End Get
            Set
                Me.loginNameField = value
            End Set
        End Property
        
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply type of getRecordState. It pairs the outcome of the request with the recording state.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class RecordStateResult
        
        ''' <summary>
        ''' Holds the request outcome. It can be Nothing if the reply omits it, so read it before
        ''' relying on state.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' Holds a RecordState value. When the reply has no state element, it keeps the type's
        ''' default value.
        ''' </summary>
        Private stateField As RecordState
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property state() As RecordState
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Code-and-label result returned by each of the four record operations, either directly or
    ''' inside RecordStateResult. It is also nested in the capability and personal attendant result
    ''' types.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class RallarexStatus
        
        ''' <summary>
        ''' Integer backing field. An absent code element leaves it at 0, which cannot be told apart
        ''' from a sent 0.
        ''' </summary>
        Private codeField As Integer
        
        ''' <summary>
        ''' Text companion to code. It is Nothing when the reply omits it.
        ''' </summary>
        Private labelField As String
        
        Public Property code() As Integer
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a status plus one Boolean per record operation, in the same order as the operation
    ''' names.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class RallarexCallRecordCapabilities
        
        ''' <summary>
        ''' Outcome of the capabilities request. Check it before trusting the flags, since a failed
        ''' request still deserializes the flags with their defaults.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' Boolean fields default to False, so a flag missing from the reply reads as not
        ''' available.
        ''' </summary>
        Private startRecordField As Boolean
        
        Private stopRecordField As Boolean
        
        Private pauseRecordField As Boolean
        
        Private continueRecordField As Boolean
        
        Private getRecordStateField As Boolean
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property startRecord() As Boolean
            Get
                Return Me.startRecordField
            End Get
            Set
                Me.startRecordField = value
            End Set
        End Property
        
        Public Property stopRecord() As Boolean
            Get
                Return Me.stopRecordField
            End Get
            Set
                Me.stopRecordField = value
            End Set
        End Property
        
        Public Property pauseRecord() As Boolean
            Get
                Return Me.pauseRecordField
            End Get
            Set
                Me.pauseRecordField = value
            End Set
        End Property
        
        Public Property continueRecord() As Boolean
            Get
                Return Me.continueRecordField
            End Get
            Set
                Me.continueRecordField = value
            End Set
        End Property
        
        Public Property getRecordState() As Boolean
            Get
                Return Me.getRecordStateField
            End Get
            Set
                Me.getRecordStateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Group-call details attached to callChangedEvent. The calling party, group number and group
    ''' name are strings, and id and time are 64-bit integers whose units this code does not define.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class AcdCalling
        
        Private callingField As String
        
        ''' <summary>
        ''' Declared as Long, so values wider than 32 bits arrive intact.
        ''' </summary>
        Private idField As Long
        
        Private groupNumberField As String
        
        Private groupNameField As String
        
        ''' <summary>
        ''' A missing time element leaves 0.
        ''' </summary>
        Private timeField As Long
        
        Public Property calling() As String
            Get
                Return Me.callingField
            End Get
            Set
                Me.callingField = value
            End Set
        End Property
        
        Public Property id() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property groupNumber() As String
            Get
                Return Me.groupNumberField
            End Get
            Set
                Me.groupNumberField = value
            End Set
        End Property
        
        Public Property groupName() As String
            Get
                Return Me.groupNameField
            End Get
            Set
                Me.groupNameField = value
            End Set
        End Property
        
        Public Property time() As Long
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Full description of one call as pushed to the client: its reference, presence and redirect
    ''' flags, state, cause, numbers and names, correlator, group-call details and two Long values.
    ''' The lower-case class name is kept because it is also the SOAP type name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class callChangedEvent
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' callRef is a Long identifier, so it should be stored as Long, not Integer, wherever it
        ''' is kept to match later events.
        ''' </summary>
        Private callRefField As Long
        
        Private callIsPresentField As Boolean
        
        Private nameField As String
        
        Private callIsRedirectField As Boolean
        
        Private stateField As CallState
        
        Private causeField As CallCause
        
        Private numberField As String
        
        Private initialCalledNumberField As String
        
        Private initialCalledNameField As String
        
        ''' <summary>
        ''' origin is a plain Integer with no meaning defined here, and 0 when absent.
        ''' </summary>
        Private originField As Integer
        
        Private correlatorField As String
        
        ''' <summary>
        ''' May be Nothing. See the nullable mapping on the acdCalling property.
        ''' </summary>
        Private acdCallingField As AcdCalling
        
        Private isCurrentCallField As Boolean
        
        ''' <summary>
        ''' capabilities and changeFlag are raw Long values. No bit layout is decoded in this code,
        ''' so callers must not assume one from here.
        ''' </summary>
        Private capabilitiesField As Long
        
        Private changeFlagField As Long
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
        
        Public Property callIsPresent() As Boolean
            Get
                Return Me.callIsPresentField
            End Get
            Set
                Me.callIsPresentField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property callIsRedirect() As Boolean
            Get
                Return Me.callIsRedirectField
            End Get
            Set
                Me.callIsRedirectField = value
            End Set
        End Property
        
        Public Property state() As CallState
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property cause() As CallCause
            Get
                Return Me.causeField
            End Get
            Set
                Me.causeField = value
            End Set
        End Property
        
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property initialCalledNumber() As String
            Get
                Return Me.initialCalledNumberField
            End Get
            Set
                Me.initialCalledNumberField = value
            End Set
        End Property
        
        Public Property initialCalledName() As String
            Get
                Return Me.initialCalledNameField
            End Get
            Set
                Me.initialCalledNameField = value
            End Set
        End Property
        
        Public Property origin() As Integer
            Get
                Return Me.originField
            End Get
            Set
                Me.originField = value
            End Set
        End Property
        
        Public Property correlator() As String
            Get
                Return Me.correlatorField
            End Get
            Set
                Me.correlatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable makes the serializer write an explicit nil element when the value is Nothing
        ''' and read nil back as Nothing. Handlers must check for Nothing before reading group-call
        ''' fields.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property acdCalling() As AcdCalling
            Get
                Return Me.acdCallingField
            End Get
            Set
                Me.acdCallingField = value
            End Set
        End Property
        
        Public Property isCurrentCall() As Boolean
            Get
                Return Me.isCurrentCallField
            End Get
            Set
                Me.isCurrentCallField = value
            End Set
        End Property
        
        Public Property capabilities() As Long
            Get
                Return Me.capabilitiesField
            End Get
            Set
                Me.capabilitiesField = value
            End Set
        End Property
        
        Public Property changeFlag() As Long
            Get
                Return Me.changeFlagField
            End Get
            Set
                Me.changeFlagField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event carrying only the session id it concerns. No other detail travels with it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class UnansweredCallEvent
        
        Private sessionIdField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event with a session id and a single Boolean for the personal attendant state. The Boolean
    ''' defaults to False if the element is absent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class PersonalAttendantStateEvent
        
        Private sessionIdField As String
        
        Private personalAttendantStateField As Boolean
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property personalAttendantState() As Boolean
            Get
                Return Me.personalAttendantStateField
            End Get
            Set
                Me.personalAttendantStateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event with a session id, a NomadMode state and a home number string that is Nothing when not
    ''' sent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class NomadeStateEvent
        
        Private sessionIdField As String
        
        Private stateField As NomadMode
        
        Private homeNumberField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property state() As NomadMode
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property homeNumber() As String
            Get
                Return Me.homeNumberField
            End Get
            Set
                Me.homeNumberField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Variant of the static state that lets each value be absent. The two Booleans and Extension2
    ''' are Nullable and paired with a Specified flag, while Extension1 is a String, where Nothing
    ''' already means absent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class RallarexStaticState2
        
        ''' <summary>
        ''' Nullable so that "not sent" can be told apart from False. HasValue is False until a
        ''' value is assigned or read.
        ''' </summary>
        Private outOfServicePhysicField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' Backing field of outOfServicePhysicSpecified. It defaults to False on a new instance.
        ''' </summary>
        Private outOfServicePhysicFieldSpecified As Boolean
        
        Private outOfServiceLogicField As System.Nullable(Of Boolean)
        
        Private outOfServiceLogicFieldSpecified As Boolean
        
        Private extension1Field As String
        
        Private extension2Field As System.Nullable(Of Integer)
        
        Private extension2FieldSpecified As Boolean
        
        ''' <summary>
        ''' IsNullable lets the value travel as a nil element when it has no value.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property outOfServicePhysic() As System.Nullable(Of Boolean)
            Get
                Return Me.outOfServicePhysicField
            End Get
            Set
                Me.outOfServicePhysicField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SoapIgnore keeps this flag off the wire. By the serializer's Specified naming
        ''' convention, it marks whether outOfServicePhysic is present, so setting the value without
        ''' setting this to True can leave it out of an outgoing message.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property outOfServicePhysicSpecified() As Boolean
            Get
                Return Me.outOfServicePhysicFieldSpecified
            End Get
            Set
                Me.outOfServicePhysicFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as outOfServicePhysic, with its own Specified flag below.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property outOfServiceLogic() As System.Nullable(Of Boolean)
            Get
                Return Me.outOfServiceLogicField
            End Get
            Set
                Me.outOfServiceLogicField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Presence flag for outOfServiceLogic under the same Specified convention. It is never
        ''' serialized itself.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property outOfServiceLogicSpecified() As Boolean
            Get
                Return Me.outOfServiceLogicFieldSpecified
            End Get
            Set
                Me.outOfServiceLogicFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' String-typed, so it needs no Specified companion: Nothing is written as nil under
        ''' IsNullable.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property Extension1() As String
            Get
                Return Me.extension1Field
            End Get
            Set
                Me.extension1Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable Integer. A missing value reads as a Nullable with HasValue False, not as 0.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property Extension2() As System.Nullable(Of Integer)
            Get
                Return Me.extension2Field
            End Get
            Set
                Me.extension2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Presence flag for Extension2. It is kept off the wire by SoapIgnore and read by the
        ''' serializer under the Specified convention.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property Extension2Specified() As Boolean
            Get
                Return Me.extension2FieldSpecified
            End Get
            Set
                Me.extension2FieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries RallarexStaticState2, while PhoneStaticStateEvent carries RallarexStaticState. The two are
    ''' separate SOAP types, so a handler must know which one it receives.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class PhoneStaticStateEvent2
        
        ''' <summary>
        ''' Session id the static state applies to. It is Nothing if not sent.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' Nothing when the event arrives without content, so check it before reading any state
        ''' value.
        ''' </summary>
        Private contentField As RallarexStaticState2
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property content() As RallarexStaticState2
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class PhoneStaticStateEvent
        
        ''' <summary>
        ''' Session id for this static-state event.
        ''' </summary>
        Private sessionIdField As String
        
        ''' <summary>
        ''' Holds the fixed-shape RallarexStaticState. It can be Nothing if the event has no
        ''' content.
        ''' </summary>
        Private contentField As RallarexStaticState
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property content() As RallarexStaticState
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Static phone settings with fixed, non-nullable Booleans. Unlike RallarexStaticState2, an
    ''' absent flag simply reads as False. Forwarding and overflow settings are nested objects.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class RallarexStaticState
        
        Private campOnActivatedField As Boolean
        
        Private doNotDisturbActivatedField As Boolean
        
        ''' <summary>
        ''' Nested forwarding details. This object is Nothing when the element is absent.
        ''' </summary>
        Private forwardStateField As RallarexForwardState
        
        Private lockedField As Boolean
        
        Private overflowTypeField As RallarexOverflowType
        
        ''' <summary>
        ''' associate is a String and is Nothing when not sent.
        ''' </summary>
        Private associateField As String
        
        Public Property campOnActivated() As Boolean
            Get
                Return Me.campOnActivatedField
            End Get
            Set
                Me.campOnActivatedField = value
            End Set
        End Property
        
        Public Property doNotDisturbActivated() As Boolean
            Get
                Return Me.doNotDisturbActivatedField
            End Get
            Set
                Me.doNotDisturbActivatedField = value
            End Set
        End Property
        
        Public Property forwardState() As RallarexForwardState
            Get
                Return Me.forwardStateField
            End Get
            Set
                Me.forwardStateField = value
            End Set
        End Property
        
        Public Property locked() As Boolean
            Get
                Return Me.lockedField
            End Get
            Set
                Me.lockedField = value
            End Set
        End Property
        
        Public Property overflowType() As RallarexOverflowType
            Get
                Return Me.overflowTypeField
            End Get
            Set
                Me.overflowTypeField = value
            End Set
        End Property
        
        Public Property associate() As String
            Get
                Return Me.associateField
            End Get
            Set
                Me.associateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Forwarding details nested in RallarexStaticState: forward type, target number and target
    ''' type, an optional duration, and a target first name and name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class RallarexForwardState
        
        Private sessionIdField As String
        
        Private typeField As RallarexForwardType
        
        Private targetNumberField As String
        
        Private durationField As System.Nullable(Of Integer)
        
        Private firstNameField As String
        
        Private nameField As String
        
        Private targetTypeField As RallarexForwardTargetType
        
        ''' <summary>
        ''' IsNullable: a Nothing session id is written as a nil element rather than omitted.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property type() As RallarexForwardType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property targetNumber() As String
            Get
                Return Me.targetNumberField
            End Get
            Set
                Me.targetNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The backing field is Nullable(Of Integer), but the property exposes a plain Integer. The
        ''' getter returns GetValueOrDefault, so an unset field reads as 0, and the setter always
        ''' wraps the value, so after any assignment HasValue is True. For example, a new object
        ''' gives 0, assigning 30 gives 30, and assigning 0 gives 0, which looks the same as never
        ''' set.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property duration() As Integer
            Get
                Return Me.durationField.GetValueOrDefault()
            End Get
            Set
                Me.durationField = value
            End Set
        End Property
        
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property targetType() As RallarexForwardTargetType
            Get
                Return Me.targetTypeField
            End Get
            Set
                Me.targetTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event carrying a session id and the list of calls for that session.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class CallEvent
        
        Private sessionIdField As String
        
        ''' <summary>
        ''' Array of Call entries. It is Nothing until assigned, and a received array can also be
        ''' empty, so check both before indexing.
        ''' </summary>
        Private contentField() As [Call]
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Square brackets are needed around Call because it is a VB keyword. The wire type name is
        ''' still Call.
        ''' </summary>
        Public Property content() As [Call]()
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Minimal call entry: reference, number, name and state. It is the same subset of fields that
    ''' callChangedEvent also carries.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class [Call]
        
        ''' <summary>
        ''' Long call reference, the same type as callChangedEvent.callRef.
        ''' </summary>
        Private callRefField As Long
        
        Private numberField As String
        
        Private nameField As String
        
        Private stateField As CallState
        
        Public Property callRef() As Long
            Get
                Return Me.callRefField
            End Get
            Set
                Me.callRefField = value
            End Set
        End Property
        
        Public Property number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property state() As CallState
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request body for setting the personal attendant of a session: internal, external and mobile
    ''' numbers plus an operator flag. Every string is sent as assigned, including Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class SetPersonalAttendant
        
        Private sessionIdField As String
        
        Private internalNumberField As String
        
        Private externalNumberField As String
        
        Private mobileNumberField As String
        
        ''' <summary>
        ''' Boolean that defaults to False. A request built without setting it therefore sends
        ''' False.
        ''' </summary>
        Private operatorField As Boolean
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        Public Property internalNumber() As String
            Get
                Return Me.internalNumberField
            End Get
            Set
                Me.internalNumberField = value
            End Set
        End Property
        
        Public Property externalNumber() As String
            Get
                Return Me.externalNumberField
            End Get
            Set
                Me.externalNumberField = value
            End Set
        End Property
        
        Public Property mobileNumber() As String
            Get
                Return Me.mobileNumberField
            End Get
            Set
                Me.mobileNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The square brackets are needed because Operator is a VB keyword. The wire element name
        ''' is still operator.
        ''' </summary>
        Public Property [operator]() As Boolean
            Get
                Return Me.operatorField
            End Get
            Set
                Me.operatorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply counterpart of SetPersonalAttendant. It has a status and an on/off state, plus the
    ''' same three numbers and operator flag, so it can be compared with the request field by field.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/phone/types"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute()>  _
    Public Class PersonalAttendantResult
        
        ''' <summary>
        ''' Outcome of the request. Read it before trusting the other values, which keep their
        ''' defaults when the reply omits them.
        ''' </summary>
        Private statusField As RallarexStatus
        
        ''' <summary>
        ''' False both when the attendant is off and when the element is missing.
        ''' </summary>
        Private personalAttendantStateField As Boolean
        
        Private internalNumberField As String
        
        Private externalNumberField As String
        
        Private mobileNumberField As String
        
        Private operatorField As Boolean
        
        Public Property status() As RallarexStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property personalAttendantState() As Boolean
            Get
                Return Me.personalAttendantStateField
            End Get
            Set
                Me.personalAttendantStateField = value
            End Set
        End Property
        
        Public Property internalNumber() As String
            Get
                Return Me.internalNumberField
            End Get
            Set
                Me.internalNumberField = value
            End Set
        End Property
        
        Public Property externalNumber() As String
            Get
                Return Me.externalNumberField
            End Get
            Set
                Me.externalNumberField = value
            End Set
        End Property
        
        Public Property mobileNumber() As String
            Get
                Return Me.mobileNumberField
            End Get
            Set
                Me.mobileNumberField = value
            End Set
        End Property
        
        Public Property [operator]() As Boolean
            Get
                Return Me.operatorField
            End Get
            Set
                Me.operatorField = value
            End Set
        End Property
    End Class
    
End Namespace
