' Client-side SOAP calls for a phone service, each sending one RPC-style request through the
' SoapHttpClientProtocol base class and mapping the reply onto a typed result. Most operations
' offer three calling styles over the same wire call: a blocking method built on Invoke, a
' Begin/End pair built on BeginInvoke and EndInvoke, and event-based Async overloads built on
' InvokeAsync. In the event-based style a lazily created delegate field routes completion to a
' private handler, which raises the public Completed event. Every call packs its arguments into an
' object array in parameter order and, when the operation returns a value, reads it back from
' element 0 of the result array.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService

    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The RPC attribute makes the request SOAP-encoded, sends the given string as the
        ''' SOAPAction header, and wraps the request and response in the stated namespace; the
        ''' return element is named "status".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("invokeIntrudeDuringCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function invokeIntrudeDuringCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Invoke looks up this proxy method's serialization metadata by the string name, so
            ' the string must equal the VB method name exactly. The call blocks until the HTTP
            ' response arrives, and a SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("invokeIntrudeDuringCall", New Object() {sessionId})
            ' The deserializer already builds element 0 as the declared return type, so the cast
            ' only unboxes it; any output parts the service returned would follow at index 1
            ' onward.
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the response has been
        ''' read, and asyncState comes back through IAsyncResult.AsyncState; nothing is returned to
        ''' the caller until EndinvokeIntrudeDuringCall is called with this IAsyncResult.
        ''' </summary>
        Public Function BegininvokeIntrudeDuringCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("invokeIntrudeDuringCall", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke waits if the call is still running and rethrows any transport error or SOAP
        ''' fault here, so exceptions from the asynchronous call appear on the thread that calls
        ''' End, not in the callback.
        ''' </summary>
        Public Function EndinvokeIntrudeDuringCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so completions from concurrent
        ''' calls made through it cannot be told apart by UserState.
        ''' </summary>
        Public Overloads Sub invokeIntrudeDuringCallAsync(ByVal sessionId As String)
            Me.invokeIntrudeDuringCallAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' userState is handed back unchanged in the completion arguments and is also the key the
        ''' base class uses for CancelAsync on this call.
        ''' </summary>
        Public Overloads Sub invokeIntrudeDuringCallAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and stored in the
            ' field, so later calls reuse one instance instead of allocating a new delegate each
            ' time.
            If (Me.invokeIntrudeDuringCallOperationCompleted Is Nothing) Then
                Me.invokeIntrudeDuringCallOperationCompleted = AddressOf Me.OninvokeIntrudeDuringCallOperationCompleted
            End If
            ' InvokeAsync returns at once. Completion is posted through the synchronization
            ' context that is current at this moment, so a call started on a UI thread reports
            ' back on that thread.
            Me.InvokeAsync("invokeIntrudeDuringCall", New Object() {sessionId}, Me.invokeIntrudeDuringCallOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The argument arrives typed as Object because it comes through a SendOrPostCallback,
        ''' which is why the next lines cast it to InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OninvokeIntrudeDuringCallOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached. In that
            ' case the reply, including any error, is dropped without being reported.
            If (Not (Me.invokeIntrudeDuringCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on together with Error, Cancelled and UserState,
                ' so a handler should check Error and Cancelled before relying on the result.
                RaiseEvent invokeIntrudeDuringCallCompleted(Me, New invokeIntrudeDuringCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the session-only calls above, this operation sends a single request object, so
        ''' the whole DeflectCall instance becomes the one RPC part and its fields are serialized by
        ''' the SOAP encoder.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("deflectCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function deflectCall(ByVal invoke As DeflectCall) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The array holds exactly one element because the RPC method takes one part; adding a
            ' parameter would require adding it here in the same position.
            Dim results() As Object = Me.Invoke("deflectCall", New Object() {invoke})
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' The request object is captured in the argument array when BeginInvoke is called, so the
        ''' caller should not mutate it until the call has been sent.
        ''' </summary>
        Public Function BegindeflectCall(ByVal invoke As DeflectCall, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deflectCall", New Object() {invoke}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The result type must match the synchronous deflectCall, because both read element 0 from
        ''' a reply deserialized with the same method metadata.
        ''' </summary>
        Public Function EnddeflectCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Delegates to the two-argument overload with no user state, so the completed event is
        ''' raised with UserState Nothing.
        ''' </summary>
        Public Overloads Sub deflectCallAsync(ByVal invoke As DeflectCall)
            Me.deflectCallAsync(invoke, Nothing)
        End Sub

        ''' <summary>
        ''' Same lazy-delegate pattern as the other operations; each operation keeps its own
        ''' delegate field, so completions are never routed to another operation's event.
        ''' </summary>
        Public Overloads Sub deflectCallAsync(ByVal invoke As DeflectCall, ByVal userState As Object)
            If (Me.deflectCallOperationCompleted Is Nothing) Then
                Me.deflectCallOperationCompleted = AddressOf Me.OndeflectCallOperationCompleted
            End If
            ' The operation name passed here selects the metadata, and the completion delegate
            ' selects which handler and event receive the result.
            Me.InvokeAsync("deflectCall", New Object() {invoke}, Me.deflectCallOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs on the context captured when deflectCallAsync was called, not on the thread that
        ''' read the HTTP response.
        ''' </summary>
        Private Sub OndeflectCallOperationCompleted(ByVal arg As Object)
            If (Not (Me.deflectCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new typed args object is built per completion, wrapping the base class's
                ' Results array for that single call.
                RaiseEvent deflectCallCompleted(Me, New deflectCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a PickupCall request object as the single RPC part; the reply element is "status",
        ''' mapped to RallarexStatus.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("pickupCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function pickupCall(ByVal invoke As PickupCall) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Blocks the calling thread for the full HTTP round trip; use BeginpickupCall or
            ' pickupCallAsync to keep a UI thread responsive.
            Dim results() As Object = Me.Invoke("pickupCall", New Object() {invoke})
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' The returned IAsyncResult must be kept and passed to EndpickupCall, which is the only
        ''' way to obtain the status or see an error.
        ''' </summary>
        Public Function BeginpickupCall(ByVal invoke As PickupCall, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("pickupCall", New Object() {invoke}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Calling this before completion blocks until the reply arrives; the cast to
        ''' RallarexStatus reads the first and only return part.
        ''' </summary>
        Public Function EndpickupCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Defaults userState to Nothing so callers that start one pickup at a time need not supply
        ''' a token.
        ''' </summary>
        Public Overloads Sub pickupCallAsync(ByVal invoke As PickupCall)
            Me.pickupCallAsync(invoke, Nothing)
        End Sub

        ''' <summary>
        ''' A distinct userState per outstanding call lets a handler match each completion to its
        ''' request and lets CancelAsync target one call.
        ''' </summary>
        Public Overloads Sub pickupCallAsync(ByVal invoke As PickupCall, ByVal userState As Object)
            If (Me.pickupCallOperationCompleted Is Nothing) Then
                Me.pickupCallOperationCompleted = AddressOf Me.OnpickupCallOperationCompleted
            End If
            ' The request object is placed in the argument array as is, so the serializer reads
            ' its state when the request is written, not when this method returns.
            Me.InvokeAsync("pickupCall", New Object() {invoke}, Me.pickupCallOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion for pickupCallAsync; a missing subscriber means the outcome is silently
        ''' ignored.
        ''' </summary>
        Private Sub OnpickupCallOperationCompleted(ByVal arg As Object)
            If (Not (Me.pickupCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base results in the operation-specific args type before raising the
                ' event to subscribers.
                RaiseEvent pickupCallCompleted(Me, New pickupCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes only the session identifier, so the target of the group pickup is whatever the
        ''' service associates with that session.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("groupPickup", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function groupPickup(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The session string is the only RPC part; an empty or Nothing session id is still
            ' sent, and rejecting it is left to the service.
            Dim results() As Object = Me.Invoke("groupPickup", New Object() {sessionId})
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Starts the group pickup without blocking; the AsyncCallback, if not Nothing, is invoked
        ''' once when the call finishes or fails.
        ''' </summary>
        Public Function BegingroupPickup(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("groupPickup", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must receive the IAsyncResult returned by BegingroupPickup; errors from the call are
        ''' rethrown here.
        ''' </summary>
        Public Function EndgroupPickup(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Single-argument form that forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub groupPickupAsync(ByVal sessionId As String)
            Me.groupPickupAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based form; the result arrives through groupPickupCompleted rather than a return
        ''' value.
        ''' </summary>
        Public Overloads Sub groupPickupAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.groupPickupOperationCompleted Is Nothing) Then
                Me.groupPickupOperationCompleted = AddressOf Me.OngroupPickupOperationCompleted
            End If
            ' Starts the request and returns; the delegate field set just above decides which
            ' handler runs on completion.
            Me.InvokeAsync("groupPickup", New Object() {sessionId}, Me.groupPickupOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Invoked once per groupPickupAsync call when the reply, an error or a cancellation is
        ''' known.
        ''' </summary>
        Private Sub OngroupPickupOperationCompleted(ByVal arg As Object)
            If (Not (Me.groupPickupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised synchronously to all handlers on the captured context; a handler that
                ' throws propagates on that context.
                RaiseEvent groupPickupCompleted(Me, New groupPickupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This query returns a "result" element deserialized as CallInfoResult instead of a status
        ''' value, and the request is a GetCallInfo object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallInfo", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function getCallInfo(ByVal invoke As GetCallInfo) As <System.Xml.Serialization.SoapElementAttribute("result")> CallInfoResult
            ' The returned array's first element is the deserialized CallInfoResult; the request
            ' object itself is not modified by the call.
            Dim results() As Object = Me.Invoke("getCallInfo", New Object() {invoke})
            Return CType(results(0), CallInfoResult)
        End Function

        ''' <summary>
        ''' Same request as getCallInfo without blocking; pair it with EndgetCallInfo to obtain the
        ''' CallInfoResult.
        ''' </summary>
        Public Function BegingetCallInfo(ByVal invoke As GetCallInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCallInfo", New Object() {invoke}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any fault from the asynchronous call and otherwise returns element 0 as
        ''' CallInfoResult.
        ''' </summary>
        Public Function EndgetCallInfo(ByVal asyncResult As System.IAsyncResult) As CallInfoResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), CallInfoResult)
        End Function

        ''' <summary>
        ''' Forwards to the overload with user state, passing Nothing.
        ''' </summary>
        Public Overloads Sub getCallInfoAsync(ByVal invoke As GetCallInfo)
            Me.getCallInfoAsync(invoke, Nothing)
        End Sub

        ''' <summary>
        ''' Completion of this call is reported only through getCallInfoCompleted.
        ''' </summary>
        Public Overloads Sub getCallInfoAsync(ByVal invoke As GetCallInfo, ByVal userState As Object)
            If (Me.getCallInfoOperationCompleted Is Nothing) Then
                Me.getCallInfoOperationCompleted = AddressOf Me.OngetCallInfoOperationCompleted
            End If
            ' The GetCallInfo object is serialized as the single RPC part, as in the blocking
            ' form.
            Me.InvokeAsync("getCallInfo", New Object() {invoke}, Me.getCallInfoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs on the synchronization context captured when the asynchronous call started.
        ''' </summary>
        Private Sub OngetCallInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCallInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the raw Results array; the call's CallInfoResult is element
                ' 0 when Error is Nothing and Cancelled is False.
                RaiseEvent getCallInfoCompleted(Me, New getCallInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Query keyed only by session, returning a "result" element mapped to
        ''' CallCapabilitiesResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function getCallCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> CallCapabilitiesResult
            ' One-part request; the capabilities type is fixed by the return type declared on this
            ' method.
            Dim results() As Object = Me.Invoke("getCallCapabilities", New Object() {sessionId})
            Return CType(results(0), CallCapabilitiesResult)
        End Function

        ''' <summary>
        ''' Non-blocking form of getCallCapabilities; its completion order relative to other
        ''' outstanding calls is not guaranteed.
        ''' </summary>
        Public Function BegingetCallCapabilities(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCallCapabilities", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until the capabilities reply is available, then casts element 0.
        ''' </summary>
        Public Function EndgetCallCapabilities(ByVal asyncResult As System.IAsyncResult) As CallCapabilitiesResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), CallCapabilitiesResult)
        End Function

        ''' <summary>
        ''' Passes Nothing as user state to the full overload.
        ''' </summary>
        Public Overloads Sub getCallCapabilitiesAsync(ByVal sessionId As String)
            Me.getCallCapabilitiesAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' Each asynchronous request is independent; concurrent calls each produce their own
        ''' completion event.
        ''' </summary>
        Public Overloads Sub getCallCapabilitiesAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getCallCapabilitiesOperationCompleted Is Nothing) Then
                Me.getCallCapabilitiesOperationCompleted = AddressOf Me.OngetCallCapabilitiesOperationCompleted
            End If
            ' Names the remote operation and hands over the shared completion delegate for this
            ' operation.
            Me.InvokeAsync("getCallCapabilities", New Object() {sessionId}, Me.getCallCapabilitiesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Skipped entirely when nothing listens to getCallCapabilitiesCompleted.
        ''' </summary>
        Private Sub OngetCallCapabilitiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCallCapabilitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the base completion data and raises the event.
                RaiseEvent getCallCapabilitiesCompleted(Me, New getCallCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Distinct from getCallCapabilities: the remote operation name and the result type
        ''' CurrentCallCapabilitiesResult differ, though both take just the session id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCurrentCallCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function getCurrentCallCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> CurrentCallCapabilitiesResult
            ' The name string must match this method's name, or the base class cannot find its
            ' metadata and the call fails before anything is sent.
            Dim results() As Object = Me.Invoke("getCurrentCallCapabilities", New Object() {sessionId})
            Return CType(results(0), CurrentCallCapabilitiesResult)
        End Function

        ''' <summary>
        ''' Starts the current-capabilities query asynchronously with the caller's callback and
        ''' state.
        ''' </summary>
        Public Function BegingetCurrentCallCapabilities(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCurrentCallCapabilities", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns the CurrentCallCapabilitiesResult, or throws the fault raised during the call.
        ''' </summary>
        Public Function EndgetCurrentCallCapabilities(ByVal asyncResult As System.IAsyncResult) As CurrentCallCapabilitiesResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), CurrentCallCapabilitiesResult)
        End Function

        ''' <summary>
        ''' Convenience overload without a user state.
        ''' </summary>
        Public Overloads Sub getCurrentCallCapabilitiesAsync(ByVal sessionId As String)
            Me.getCurrentCallCapabilitiesAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily binds this operation's completion handler on first use.
        ''' </summary>
        Public Overloads Sub getCurrentCallCapabilitiesAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getCurrentCallCapabilitiesOperationCompleted Is Nothing) Then
                Me.getCurrentCallCapabilitiesOperationCompleted = AddressOf Me.OngetCurrentCallCapabilitiesOperationCompleted
            End If
            ' Queues the request and returns immediately.
            Me.InvokeAsync("getCurrentCallCapabilities", New Object() {sessionId}, Me.getCurrentCallCapabilitiesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Handles completion of getCurrentCallCapabilitiesAsync only; each operation has its own
        ''' handler.
        ''' </summary>
        Private Sub OngetCurrentCallCapabilitiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCurrentCallCapabilitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards all four completion values unchanged inside the typed args.
                RaiseEvent getCurrentCallCapabilitiesCompleted(Me, New getCurrentCallCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns a RallarexCallState deserialized from the "result" element of the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function getCallState(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexCallState
            ' The session id is the only part; the reply is a state snapshot taken when the
            ' service handles the request.
            Dim results() As Object = Me.Invoke("getCallState", New Object() {sessionId})
            Return CType(results(0), RallarexCallState)
        End Function

        ''' <summary>
        ''' Asynchronous start of the call-state query.
        ''' </summary>
        Public Function BegingetCallState(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCallState", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the query and casts the first result to RallarexCallState.
        ''' </summary>
        Public Function EndgetCallState(ByVal asyncResult As System.IAsyncResult) As RallarexCallState
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexCallState)
        End Function

        ''' <summary>
        ''' Forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub getCallStateAsync(ByVal sessionId As String)
            Me.getCallStateAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' Result is delivered through getCallStateCompleted on the captured context.
        ''' </summary>
        Public Overloads Sub getCallStateAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getCallStateOperationCompleted Is Nothing) Then
                Me.getCallStateOperationCompleted = AddressOf Me.OngetCallStateOperationCompleted
            End If
            ' Uses the same operation name as the blocking form, so both share one set of
            ' serialization metadata.
            Me.InvokeAsync("getCallState", New Object() {sessionId}, Me.getCallStateOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the call-state query.
        ''' </summary>
        Private Sub OngetCallStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCallStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises getCallStateCompleted with the results, error, cancellation flag and user
                ' state of this call.
                RaiseEvent getCallStateCompleted(Me, New getCallStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns a DeviceStatusResult for the device behind the session.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDeviceStatus", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function getDeviceStatus(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> DeviceStatusResult
            ' Blocking call; the first element of the reply array is the device status.
            Dim results() As Object = Me.Invoke("getDeviceStatus", New Object() {sessionId})
            Return CType(results(0), DeviceStatusResult)
        End Function

        ''' <summary>
        ''' Begins the device status query without waiting for the reply.
        ''' </summary>
        Public Function BegingetDeviceStatus(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getDeviceStatus", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Ends the query, rethrowing any error, and returns the device status.
        ''' </summary>
        Public Function EndgetDeviceStatus(ByVal asyncResult As System.IAsyncResult) As DeviceStatusResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), DeviceStatusResult)
        End Function

        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub getDeviceStatusAsync(ByVal sessionId As String)
            Me.getDeviceStatusAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form reporting through getDeviceStatusCompleted.
        ''' </summary>
        Public Overloads Sub getDeviceStatusAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getDeviceStatusOperationCompleted Is Nothing) Then
                Me.getDeviceStatusOperationCompleted = AddressOf Me.OngetDeviceStatusOperationCompleted
            End If
            ' Starts the request with the stored completion delegate.
            Me.InvokeAsync("getDeviceStatus", New Object() {sessionId}, Me.getDeviceStatusOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs once per asynchronous device status call.
        ''' </summary>
        Private Sub OngetDeviceStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.getDeviceStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in the typed args for this operation.
                RaiseEvent getDeviceStatusCompleted(Me, New getDeviceStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The reply element here is named getPhoneSetProgrammingCapabilitiesReturn instead of
        ''' "result", and the SoapElement attribute must keep that name for the value to
        ''' deserialize.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneSetProgrammingCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function getPhoneSetProgrammingCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("getPhoneSetProgrammingCapabilitiesReturn")> RallarexPhoneSetProgrammingCapabilities
            ' Returns element 0 cast to RallarexPhoneSetProgrammingCapabilities.
            Dim results() As Object = Me.Invoke("getPhoneSetProgrammingCapabilities", New Object() {sessionId})
            Return CType(results(0), RallarexPhoneSetProgrammingCapabilities)
        End Function

        ''' <summary>
        ''' Non-blocking start of the programming-capabilities query.
        ''' </summary>
        Public Function BegingetPhoneSetProgrammingCapabilities(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getPhoneSetProgrammingCapabilities", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the query and returns the capabilities object.
        ''' </summary>
        Public Function EndgetPhoneSetProgrammingCapabilities(ByVal asyncResult As System.IAsyncResult) As RallarexPhoneSetProgrammingCapabilities
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexPhoneSetProgrammingCapabilities)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub getPhoneSetProgrammingCapabilitiesAsync(ByVal sessionId As String)
            Me.getPhoneSetProgrammingCapabilitiesAsync(sessionId, Nothing)
        End Sub

        ''' <summary>
        ''' Result arrives through getPhoneSetProgrammingCapabilitiesCompleted.
        ''' </summary>
        Public Overloads Sub getPhoneSetProgrammingCapabilitiesAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getPhoneSetProgrammingCapabilitiesOperationCompleted Is Nothing) Then
                Me.getPhoneSetProgrammingCapabilitiesOperationCompleted = AddressOf Me.OngetPhoneSetProgrammingCapabilitiesOperationCompleted
            End If
            ' Queues the request under the same operation name as the blocking call.
            Me.InvokeAsync("getPhoneSetProgrammingCapabilities", New Object() {sessionId}, Me.getPhoneSetProgrammingCapabilitiesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the programming-capabilities query.
        ''' </summary>
        Private Sub OngetPhoneSetProgrammingCapabilitiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPhoneSetProgrammingCapabilitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event with this operation's typed args.
                RaiseEvent getPhoneSetProgrammingCapabilitiesCompleted(Me, New getPhoneSetProgrammingCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A Sub: the operation returns no value, so the reply only confirms the call or carries a
        ''' fault. The whole forward state, with no separate session argument, is the single part.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("setForwardState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Sub setForwardState(ByVal pForwardState As RallarexForwardState)
            ' The array Invoke returns is ignored because there is no return part; failure still
            ' surfaces as an exception from this call.
            Me.Invoke("setForwardState", New Object() {pForwardState})
        End Sub

        ''' <summary>
        ''' Starts the forward-state update asynchronously; EndsetForwardState must still be called
        ''' to observe any error.
        ''' </summary>
        Public Function BeginsetForwardState(ByVal pForwardState As RallarexForwardState, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setForwardState", New Object() {pForwardState}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns nothing but rethrows a fault raised during the call, so skipping this call hides
        ''' failures.
        ''' </summary>
        Public Sub EndsetForwardState(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with no user state.
        ''' </summary>
        Public Overloads Sub setForwardStateAsync(ByVal pForwardState As RallarexForwardState)
            Me.setForwardStateAsync(pForwardState, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous update; completion is signalled through setForwardStateCompleted.
        ''' </summary>
        Public Overloads Sub setForwardStateAsync(ByVal pForwardState As RallarexForwardState, ByVal userState As Object)
            If (Me.setForwardStateOperationCompleted Is Nothing) Then
                Me.setForwardStateOperationCompleted = AddressOf Me.OnsetForwardStateOperationCompleted
            End If
            ' Sends the forward-state object as the only RPC part.
            Me.InvokeAsync("setForwardState", New Object() {pForwardState}, Me.setForwardStateOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the forward-state update.
        ''' </summary>
        Private Sub OnsetForwardStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.setForwardStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses plain AsyncCompletedEventArgs and drops Results, since a Sub operation has
                ' no return value to carry.
                RaiseEvent setForwardStateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Two RPC parts, the session id and a Boolean flag, sent in that order; True requests
        ''' activation and False deactivation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("setDoNotDisturbState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Sub setDoNotDisturbState(ByVal sessionId As String, ByVal pDoNotDisturbActivated As Boolean)
            ' Argument order must match the parameter order above, because the encoder pairs array
            ' elements with parameters by position.
            Me.Invoke("setDoNotDisturbState", New Object() {sessionId, pDoNotDisturbActivated})
        End Sub

        ''' <summary>
        ''' Asynchronous form; the callback and state follow the two operation arguments.
        ''' </summary>
        Public Function BeginsetDoNotDisturbState(ByVal sessionId As String, ByVal pDoNotDisturbActivated As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setDoNotDisturbState", New Object() {sessionId, pDoNotDisturbActivated}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the call and rethrows any fault; there is no value to return.
        ''' </summary>
        Public Sub EndsetDoNotDisturbState(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards both arguments with userState Nothing.
        ''' </summary>
        Public Overloads Sub setDoNotDisturbStateAsync(ByVal sessionId As String, ByVal pDoNotDisturbActivated As Boolean)
            Me.setDoNotDisturbStateAsync(sessionId, pDoNotDisturbActivated, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based form; completion is reported through setDoNotDisturbStateCompleted.
        ''' </summary>
        Public Overloads Sub setDoNotDisturbStateAsync(ByVal sessionId As String, ByVal pDoNotDisturbActivated As Boolean, ByVal userState As Object)
            If (Me.setDoNotDisturbStateOperationCompleted Is Nothing) Then
                Me.setDoNotDisturbStateOperationCompleted = AddressOf Me.OnsetDoNotDisturbStateOperationCompleted
            End If
            ' The same two-element argument array as the blocking form, in the same order.
            Me.InvokeAsync("setDoNotDisturbState", New Object() {sessionId, pDoNotDisturbActivated}, Me.setDoNotDisturbStateOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the do-not-disturb update.
        ''' </summary>
        Private Sub OnsetDoNotDisturbStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.setDoNotDisturbStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No result payload, so only Error, Cancelled and UserState are reported.
                RaiseEvent setDoNotDisturbStateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The attribute sends "privateCommand" as the SOAPAction header, while the RPC request
        ''' element takes its default, the method name activatePersonalAttendant.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")> _
        Public Function activatePersonalAttendant(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Metadata is found by the VB method name, so this string must stay
            ' activatePersonalAttendant even though the SOAPAction differs.
            Dim results() As Object = Me.Invoke("activatePersonalAttendant", New Object() {sessionId})
            Return CType(results(0), RallarexStatus)
        End Function

        ''' <summary>
        ''' Asynchronous start of the same request; this operation has only the Begin/End form
        ''' alongside the blocking call.
        ''' </summary>
        Public Function BeginactivatePersonalAttendant(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("activatePersonalAttendant", New Object() {sessionId}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the request and casts the single status part to RallarexStatus, rethrowing any
        ''' fault.
        ''' </summary>
        Public Function EndactivatePersonalAttendant(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), RallarexStatus)
        End Function

    End Class

End Namespace
