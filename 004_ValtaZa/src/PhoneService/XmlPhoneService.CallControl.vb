' Client-side wrappers that send SOAP RPC requests for a set of phone call-control operations and
' turn each reply into a RallarexStatus. Each operation is offered up to three ways on top of
' SoapHttpClientProtocol: a blocking method that calls Invoke, a Begin/End pair that calls
' BeginInvoke and EndInvoke, and an event-based pair of Async overloads that calls InvokeAsync.
' Every variant packs its arguments into an Object array in SOAP parameter order and reads the
' status from element 0 of the result array. The event-based path keeps one cached completion
' delegate per operation and raises that operation's Completed event through a private handler,
' which forwards the results, error, cancel flag and user state.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts takeCurrentCall without blocking; callback, if not Nothing, runs when the reply
        ''' arrives and receives the returned IAsyncResult carrying asyncState. That handle must
        ''' later be passed to EndtakeCurrentCall to read the status.
        ''' </summary>
        Public Function BegintakeCurrentCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("takeCurrentCall", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndtakeCurrentCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke waits if the call has not finished yet and rethrows any failure from it,
            ' such as a SoapException for a server fault or a WebException for a transport error,
            ' so errors surface here rather than in the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 of the results array holds the return value; any further elements would be
            ' out parameters, and this operation has none.
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means this particular call cannot later be singled out for
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub takeCurrentCallAsync(ByVal sessionId As String)
            Me.takeCurrentCallAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub takeCurrentCallAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The completion delegate is created on first use and reused by every later
            ' takeCurrentCallAsync call on this instance, so repeated calls do not allocate a new
            ' delegate each time.
            If (Me.takeCurrentCallOperationCompleted Is Nothing) Then
                Me.takeCurrentCallOperationCompleted = AddressOf Me.OntakeCurrentCallOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context, so the completion handler
            ' runs there, for example on the UI thread of a forms app. A non-Nothing userState
            ' must differ from that of any call still pending, because it identifies the call for
            ' CancelAsync and in the completion args.
            Me.InvokeAsync("takeCurrentCall", New Object() {sessionId}, Me.takeCurrentCallOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's InvokeCompletedEventArgs typed as Object and repackages it into
        ''' the operation-specific event args.
        ''' </summary>
        Private Sub OntakeCurrentCallOperationCompleted(ByVal arg As Object)
            ' In Visual Basic an event's hidden backing field is the event name plus "Event"; it
            ' is Nothing when no handler is attached, so the cast and RaiseEvent are skipped
            ' entirely in that case and the reply is simply discarded.
            If (Not (Me.takeCurrentCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged; a failed or
                ' cancelled call reaches handlers through Error or Cancelled instead of an
                ' exception being thrown from this method.
                RaiseEvent takeCurrentCallCompleted(Me, New takeCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute sets the wire name of the operation and the namespaces of the request and
        ''' response wrappers, and the return attribute reads the reply from an element named
        ''' "status". Renaming the VB method does not change what is sent, because the string
        ''' argument supplies the name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("clearCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function clearCall(ByVal invoke As ClearCallInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Invoke blocks the calling thread until the reply is deserialized or an exception is
            ' thrown; the whole ClearCallInvoke object travels as the single RPC parameter,
            ' serialized according to its own XML attributes.
            Dim results() As Object = Me.Invoke("clearCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Same request as clearCall but non-blocking; the ClearCallInvoke reference is placed in
        ''' the argument array, and if it is changed before the request is serialized, the later
        ''' state may be what gets sent.
        ''' </summary>
        Public Function BeginclearCall(ByVal invoke As ClearCallInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("clearCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndclearCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Must receive the IAsyncResult returned by BeginclearCall on this same instance;
            ' EndInvoke blocks until completion and rethrows any fault from the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub clearCallAsync(ByVal invoke As ClearCallInvoke)
            Me.clearCallAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub clearCallAsync(ByVal invoke As ClearCallInvoke, ByVal userState As Object)
            ' Lazily binds the shared clearCall completion delegate; it belongs to this instance,
            ' so separate XmlPhoneService objects keep separate delegates.
            If (Me.clearCallOperationCompleted Is Nothing) Then
                Me.clearCallOperationCompleted = AddressOf Me.OnclearCallOperationCompleted
            End If
            ' The operation name passed here must match the one in the SoapRpcMethod attribute on
            ' clearCall, since InvokeAsync looks up the method's serialization settings by that
            ' name.
            Me.InvokeAsync("clearCall", New Object() {invoke}, Me.clearCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnclearCallOperationCompleted(ByVal arg As Object)
            ' Skips all work when no clearCallCompleted handler is attached.
            If (Not (Me.clearCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args wrap the raw Results array; the status sits in its element 0, as
                ' in the synchronous path.
                RaiseEvent clearCallCompleted(Me, New clearCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Acts on the call identified only by a session string, with no request object; the reply
        ''' is read from the "status" element like the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("clearCurrentCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function clearCurrentCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The session id is the single positional RPC argument, so the array holds exactly one
            ' element.
            Dim results() As Object = Me.Invoke("clearCurrentCall", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginclearCurrentCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' asyncState is not sent to the server; it only rides along on the IAsyncResult for
            ' the callback's use.
            Return Me.BeginInvoke("clearCurrentCall", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndclearCurrentCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Calling End twice with the same handle, or with a handle from a different operation,
            ' is not supported by EndInvoke; use one End per Begin.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub clearCurrentCallAsync(ByVal sessionId As String)
            ' Convenience overload that passes Nothing as userState.
            Me.clearCurrentCallAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub clearCurrentCallAsync(ByVal sessionId As String, ByVal userState As Object)
            ' First call on this instance creates the clearCurrentCall completion delegate; later
            ' calls reuse it.
            If (Me.clearCurrentCallOperationCompleted Is Nothing) Then
                Me.clearCurrentCallOperationCompleted = AddressOf Me.OnclearCurrentCallOperationCompleted
            End If
            ' Returns at once; completion is reported only through clearCurrentCallCompleted, so a
            ' caller with no handler gets no status back.
            Me.InvokeAsync("clearCurrentCall", New Object() {sessionId}, Me.clearCurrentCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnclearCurrentCallOperationCompleted(ByVal arg As Object)
            ' Guard against raising with no subscribers; the cast below would otherwise be wasted
            ' work.
            If (Not (Me.clearCurrentCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets one handler tell apart several clearCurrentCall calls started
                ' with different state objects.
                RaiseEvent clearCurrentCallCompleted(Me, New clearCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' conferenceCall takes a structured ConferenceCallInvoke request, unlike
        ''' conferenceCurrentCall, which takes only a session id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("conferenceCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function conferenceCall(ByVal invoke As ConferenceCallInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The single argument array element is the request object; the server receives its
            ' serialized fields as one RPC parameter.
            Dim results() As Object = Me.Invoke("conferenceCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginconferenceCall(ByVal invoke As ConferenceCallInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of conferenceCall; pair it with EndconferenceCall.
            Return Me.BeginInvoke("conferenceCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndconferenceCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' The cast throws InvalidCastException if element 0 is not a RallarexStatus.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub conferenceCallAsync(ByVal invoke As ConferenceCallInvoke)
            ' Convenience overload that passes Nothing as userState.
            Me.conferenceCallAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub conferenceCallAsync(ByVal invoke As ConferenceCallInvoke, ByVal userState As Object)
            ' Delegate is cached per instance after the first asynchronous conferenceCall.
            If (Me.conferenceCallOperationCompleted Is Nothing) Then
                Me.conferenceCallOperationCompleted = AddressOf Me.OnconferenceCallOperationCompleted
            End If
            ' The cached delegate always points at OnconferenceCallOperationCompleted, so every
            ' conferenceCallAsync call ends up in the same handler.
            Me.InvokeAsync("conferenceCall", New Object() {invoke}, Me.conferenceCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnconferenceCallOperationCompleted(ByVal arg As Object)
            ' No handler, no event args object is created.
            If (Not (Me.conferenceCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should check Error and Cancelled before reading the status out of
                ' Results.
                RaiseEvent conferenceCallCompleted(Me, New conferenceCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Session-based variant of conferenceCall that names the call only by sessionId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("conferenceCurrentCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function conferenceCurrentCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' One-element argument array matching the single RPC parameter.
            Dim results() As Object = Me.Invoke("conferenceCurrentCall", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginconferenceCurrentCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts conferenceCurrentCall asynchronously; the callback may run on a thread-pool
            ' thread, not the caller's.
            Return Me.BeginInvoke("conferenceCurrentCall", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndconferenceCurrentCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Blocks if the call is still in progress, then returns the status or rethrows the
            ' call's failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub conferenceCurrentCallAsync(ByVal sessionId As String)
            ' Convenience overload that passes Nothing as userState.
            Me.conferenceCurrentCallAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub conferenceCurrentCallAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazy creation of the conferenceCurrentCall completion delegate.
            If (Me.conferenceCurrentCallOperationCompleted Is Nothing) Then
                Me.conferenceCurrentCallOperationCompleted = AddressOf Me.OnconferenceCurrentCallOperationCompleted
            End If
            ' The completion handler runs on the synchronization context captured here, not on the
            ' I/O thread.
            Me.InvokeAsync("conferenceCurrentCall", New Object() {sessionId}, Me.conferenceCurrentCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnconferenceCurrentCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when conferenceCurrentCallCompleted has no subscribers.
            If (Not (Me.conferenceCurrentCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw invoke outcome to subscribers of conferenceCurrentCallCompleted.
                RaiseEvent conferenceCurrentCallCompleted(Me, New conferenceCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Transfer with a structured TransferCallInvoke request; compare transferCurrentCall,
        ''' which takes a session id and a flag.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("transferCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function transferCall(ByVal invoke As TransferCallInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Blocking call; the serialized TransferCallInvoke is the only RPC parameter.
            Dim results() As Object = Me.Invoke("transferCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BegintransferCall(ByVal invoke As TransferCallInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of transferCall.
            Return Me.BeginInvoke("transferCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndtransferCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Reads the status from element 0 once the asynchronous call has finished.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub transferCallAsync(ByVal invoke As TransferCallInvoke)
            ' Convenience overload that passes Nothing as userState.
            Me.transferCallAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub transferCallAsync(ByVal invoke As TransferCallInvoke, ByVal userState As Object)
            ' Per-instance lazy binding of the transferCall completion delegate.
            If (Me.transferCallOperationCompleted Is Nothing) Then
                Me.transferCallOperationCompleted = AddressOf Me.OntransferCallOperationCompleted
            End If
            ' Queues the request and returns immediately; the status arrives via
            ' transferCallCompleted.
            Me.InvokeAsync("transferCall", New Object() {invoke}, Me.transferCallOperationCompleted, userState)
        End Sub
        
        Private Sub OntransferCallOperationCompleted(ByVal arg As Object)
            ' Nothing happens on completion unless a transferCallCompleted handler is attached.
            If (Not (Me.transferCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState to transferCallCompleted
                ' subscribers.
                RaiseEvent transferCallCompleted(Me, New transferCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two RPC parameters, sessionId then toVM; the Boolean is serialized as an XML
        ''' boolean value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("transferCurrentCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function transferCurrentCall(ByVal sessionId As String, ByVal toVM As Boolean) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Array order must match the RPC parameter order: sessionId at index 0 and the boxed
            ' toVM at index 1; swapping them would send the values under the wrong parameters.
            Dim results() As Object = Me.Invoke("transferCurrentCall", New Object() {sessionId, toVM})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BegintransferCurrentCall(ByVal sessionId As String, ByVal toVM As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two arguments in the same order as the blocking call, followed by the standard
            ' callback and state.
            Return Me.BeginInvoke("transferCurrentCall", New Object() {sessionId, toVM}, callback, asyncState)
        End Function
        
        Public Function EndtransferCurrentCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Only one result is read; the two request arguments are not echoed back.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub transferCurrentCallAsync(ByVal sessionId As String, ByVal toVM As Boolean)
            ' Keeps toVM and supplies Nothing as userState.
            Me.transferCurrentCallAsync(sessionId, toVM, Nothing)
        End Sub
        
        Public Overloads Sub transferCurrentCallAsync(ByVal sessionId As String, ByVal toVM As Boolean, ByVal userState As Object)
            ' Lazy binding of the transferCurrentCall completion delegate.
            If (Me.transferCurrentCallOperationCompleted Is Nothing) Then
                Me.transferCurrentCallOperationCompleted = AddressOf Me.OntransferCurrentCallOperationCompleted
            End If
            ' Both arguments are boxed into the array in RPC order before the asynchronous send.
            Me.InvokeAsync("transferCurrentCall", New Object() {sessionId, toVM}, Me.transferCurrentCallOperationCompleted, userState)
        End Sub
        
        Private Sub OntransferCurrentCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when transferCurrentCallCompleted has no subscribers.
            If (Not (Me.transferCurrentCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of transferCurrentCall to its subscribers.
                RaiseEvent transferCurrentCallCompleted(Me, New transferCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Hold operation with a structured HoldCallInvoke request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("holdCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function holdCall(ByVal invoke As HoldCallInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Blocks until the server answers or the call fails with an exception.
            Dim results() As Object = Me.Invoke("holdCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginholdCall(ByVal invoke As HoldCallInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of holdCall.
            Return Me.BeginInvoke("holdCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndholdCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Returns the status of the holdCall started by the matching Begin.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub holdCallAsync(ByVal invoke As HoldCallInvoke)
            ' Convenience overload that passes Nothing as userState.
            Me.holdCallAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub holdCallAsync(ByVal invoke As HoldCallInvoke, ByVal userState As Object)
            ' First asynchronous holdCall creates the completion delegate; it is reused
            ' afterwards.
            If (Me.holdCallOperationCompleted Is Nothing) Then
                Me.holdCallOperationCompleted = AddressOf Me.OnholdCallOperationCompleted
            End If
            ' Completion is reported through holdCallCompleted.
            Me.InvokeAsync("holdCall", New Object() {invoke}, Me.holdCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnholdCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when holdCallCompleted has no subscribers.
            If (Not (Me.holdCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of holdCall to its subscribers.
                RaiseEvent holdCallCompleted(Me, New holdCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Session-based hold that takes only the session id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("holdCurrentCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function holdCurrentCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' One-element argument array holding the session id.
            Dim results() As Object = Me.Invoke("holdCurrentCall", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginholdCurrentCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of holdCurrentCall.
            Return Me.BeginInvoke("holdCurrentCall", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndholdCurrentCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Waits for completion, then returns the status or rethrows the failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub holdCurrentCallAsync(ByVal sessionId As String)
            ' Convenience overload that passes Nothing as userState.
            Me.holdCurrentCallAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub holdCurrentCallAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazy binding of the holdCurrentCall completion delegate.
            If (Me.holdCurrentCallOperationCompleted Is Nothing) Then
                Me.holdCurrentCallOperationCompleted = AddressOf Me.OnholdCurrentCallOperationCompleted
            End If
            ' Asynchronous send; the reply is delivered via holdCurrentCallCompleted.
            Me.InvokeAsync("holdCurrentCall", New Object() {sessionId}, Me.holdCurrentCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnholdCurrentCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when holdCurrentCallCompleted has no subscribers.
            If (Not (Me.holdCurrentCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of holdCurrentCall to its subscribers.
                RaiseEvent holdCurrentCallCompleted(Me, New holdCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter type SendDTMF carries the whole request; its serialized fields form the
        ''' single RPC parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("sendDTMF", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function sendDTMF(ByVal invoke As SendDTMF) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Blocking send of the SendDTMF request.
            Dim results() As Object = Me.Invoke("sendDTMF", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginsendDTMF(ByVal invoke As SendDTMF, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of sendDTMF.
            Return Me.BeginInvoke("sendDTMF", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsendDTMF(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Returns the status once the asynchronous sendDTMF has completed.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub sendDTMFAsync(ByVal invoke As SendDTMF)
            ' Convenience overload that passes Nothing as userState.
            Me.sendDTMFAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub sendDTMFAsync(ByVal invoke As SendDTMF, ByVal userState As Object)
            ' Per-instance lazy creation of the sendDTMF completion delegate.
            If (Me.sendDTMFOperationCompleted Is Nothing) Then
                Me.sendDTMFOperationCompleted = AddressOf Me.OnsendDTMFOperationCompleted
            End If
            ' If several sendDTMFAsync calls are outstanding at once, each needs its own userState
            ' to be told apart in sendDTMFCompleted.
            Me.InvokeAsync("sendDTMF", New Object() {invoke}, Me.sendDTMFOperationCompleted, userState)
        End Sub
        
        Private Sub OnsendDTMFOperationCompleted(ByVal arg As Object)
            ' Skips raising when sendDTMFCompleted has no subscribers.
            If (Not (Me.sendDTMFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of sendDTMF to its subscribers.
                RaiseEvent sendDTMFCompleted(Me, New sendDTMFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation addressed only by the session id, returning a status like the others.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("invokeCallBackDuringCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function invokeCallBackDuringCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' One-element argument array holding the session id.
            Dim results() As Object = Me.Invoke("invokeCallBackDuringCall", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BegininvokeCallBackDuringCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of invokeCallBackDuringCall.
            Return Me.BeginInvoke("invokeCallBackDuringCall", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndinvokeCallBackDuringCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Returns the status of the matching Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub invokeCallBackDuringCallAsync(ByVal sessionId As String)
            ' Convenience overload that passes Nothing as userState.
            Me.invokeCallBackDuringCallAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub invokeCallBackDuringCallAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazy binding of the invokeCallBackDuringCall completion delegate.
            If (Me.invokeCallBackDuringCallOperationCompleted Is Nothing) Then
                Me.invokeCallBackDuringCallOperationCompleted = AddressOf Me.OninvokeCallBackDuringCallOperationCompleted
            End If
            ' Asynchronous send; the reply is delivered via invokeCallBackDuringCallCompleted.
            Me.InvokeAsync("invokeCallBackDuringCall", New Object() {sessionId}, Me.invokeCallBackDuringCallOperationCompleted, userState)
        End Sub
        
        Private Sub OninvokeCallBackDuringCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when invokeCallBackDuringCallCompleted has no subscribers.
            If (Not (Me.invokeCallBackDuringCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of invokeCallBackDuringCall to its subscribers.
                RaiseEvent invokeCallBackDuringCallCompleted(Me, New invokeCallBackDuringCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request type BlindTransferCurrentCall shares the operation's name; the whole object
        ''' is the single RPC parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("blindTransferCurrentCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function blindTransferCurrentCall(ByVal invoke As BlindTransferCurrentCall) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Blocking send of the blind-transfer request object.
            Dim results() As Object = Me.Invoke("blindTransferCurrentCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginblindTransferCurrentCall(ByVal invoke As BlindTransferCurrentCall, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of blindTransferCurrentCall.
            Return Me.BeginInvoke("blindTransferCurrentCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndblindTransferCurrentCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Waits for completion, then returns the status or rethrows the failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub blindTransferCurrentCallAsync(ByVal invoke As BlindTransferCurrentCall)
            ' Convenience overload that passes Nothing as userState.
            Me.blindTransferCurrentCallAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub blindTransferCurrentCallAsync(ByVal invoke As BlindTransferCurrentCall, ByVal userState As Object)
            ' Lazy binding of the blindTransferCurrentCall completion delegate.
            If (Me.blindTransferCurrentCallOperationCompleted Is Nothing) Then
                Me.blindTransferCurrentCallOperationCompleted = AddressOf Me.OnblindTransferCurrentCallOperationCompleted
            End If
            ' Asynchronous send; the reply is delivered via blindTransferCurrentCallCompleted.
            Me.InvokeAsync("blindTransferCurrentCall", New Object() {invoke}, Me.blindTransferCurrentCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnblindTransferCurrentCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when blindTransferCurrentCallCompleted has no subscribers.
            If (Not (Me.blindTransferCurrentCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of blindTransferCurrentCall to its subscribers.
                RaiseEvent blindTransferCurrentCallCompleted(Me, New blindTransferCurrentCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reconnect operation taking a ReconnectCall request object as its single RPC parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("reconnectCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function reconnectCall(ByVal invoke As ReconnectCall) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Blocks until the reply is deserialized or the call fails with an exception.
            Dim results() As Object = Me.Invoke("reconnectCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginreconnectCall(ByVal invoke As ReconnectCall, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking counterpart of reconnectCall.
            Return Me.BeginInvoke("reconnectCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndreconnectCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Returns the status of the matching BeginreconnectCall.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub reconnectCallAsync(ByVal invoke As ReconnectCall)
            ' Convenience overload that passes Nothing as userState.
            Me.reconnectCallAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub reconnectCallAsync(ByVal invoke As ReconnectCall, ByVal userState As Object)
            ' Lazy binding of the reconnectCall completion delegate.
            If (Me.reconnectCallOperationCompleted Is Nothing) Then
                Me.reconnectCallOperationCompleted = AddressOf Me.OnreconnectCallOperationCompleted
            End If
            ' Asynchronous send; the reply is delivered via reconnectCallCompleted.
            Me.InvokeAsync("reconnectCall", New Object() {invoke}, Me.reconnectCallOperationCompleted, userState)
        End Sub
        
        Private Sub OnreconnectCallOperationCompleted(ByVal arg As Object)
            ' Skips raising when reconnectCallCompleted has no subscribers.
            If (Not (Me.reconnectCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome of reconnectCall to its subscribers.
                RaiseEvent reconnectCallCompleted(Me, New reconnectCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
