' Sends phone operations as SOAP RPC calls through the SoapHttpClientProtocol base class: phone
' book lookup, call forwarding, static and nomadic state, dynamic routing, do-not-disturb, and
' placing and taking calls. Most operations have three calling styles: a blocking method, a
' Begin/End pair built on BeginInvoke and EndInvoke, and an event-based Async method. The Async
' style routes completion through a lazily cached callback delegate to a private On...Completed
' handler, which raises the matching ...Completed event. Every style packs its single argument,
' either a request object or a session id string, into a one-element object array, and casts the
' first element of the returned array to the declared result type. The only per-instance state
' these methods touch directly is the cached completion delegates and the event subscriber lists.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub deleteSDKAsync(ByVal invoke As DeleteSDK, ByVal userState As Object)
            ' The delegate is created on the first deleteSDKAsync call and kept in the field, so
            ' later calls reuse that one instance instead of allocating a new delegate each time.
            If (Me.deleteSDKOperationCompleted Is Nothing) Then
                ' AddressOf binds to this proxy instance, so the completion comes back to this
                ' object's handler, which then decides whether anyone is listening.
                Me.deleteSDKOperationCompleted = AddressOf Me.OndeleteSDKOperationCompleted
            End If
            ' InvokeAsync returns at once. The base class captures the caller's synchronization
            ' context and later posts the completion to the cached delegate there, so a call
            ' started on a UI thread completes on that thread. The userState also identifies this
            ' pending call to the base class's CancelAsync.
            Me.InvokeAsync("deleteSDK", New Object() {invoke}, Me.deleteSDKOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion data as Object and turns it into deleteSDK-specific
        ''' event args. It runs once for each deleteSDK call that finishes, fails or is cancelled.
        ''' </summary>
        Private Sub OndeleteSDKOperationCompleted(ByVal arg As Object)
            ' The hidden field behind the deleteSDKCompleted event is Nothing while no handler is
            ' attached. In that case the outcome, including any error, is dropped without being
            ' reported anywhere.
            If (Not (Me.deleteSDKCompletedEvent) Is Nothing) Then
                ' The SendOrPostCallback signature types the argument as Object, so it is cast
                ' back to the InvokeCompletedEventArgs that the base class posts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged, so the
                ' subscriber sees exactly the failure, the cancel flag and the userState of the
                ' original deleteSDKAsync call.
                RaiseEvent deleteSDKCompleted(Me, New deleteSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneBook", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getPhoneBook(ByVal invoke As GetPhoneBookInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> PhoneBookResult
            ' Invoke blocks until the reply arrives. It finds this class's getPhoneBook method by
            ' that name to read its SOAP RPC attribute, serialises the one argument, and returns
            ' the decoded reply values in order. A SOAP fault comes out as a SoapException and a
            ' transport failure as a WebException, not as a return value.
            Dim results() As Object = Me.Invoke("getPhoneBook", New Object() {invoke})
            ' The reply carries only the return value and no out parameters, so the array holds
            ' one element at index 0. CType raises InvalidCastException if that element has
            ' another type.
            Return CType(results(0),PhoneBookResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetPhoneBook(ByVal invoke As GetPhoneBookInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns without waiting for the reply. The callback, if given, runs when the reply
            ' is in, and the returned IAsyncResult must later be handed to EndgetPhoneBook to get
            ' the result or the error.
            Return Me.BeginInvoke("getPhoneBook", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPhoneBook(ByVal asyncResult As System.IAsyncResult) As PhoneBookResult
            ' EndInvoke blocks if the call is still running and rethrows any failure from it.
            ' Errors from BegingetPhoneBook therefore surface here, not at the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Unpacks the result the same way as the blocking getPhoneBook: element 0, cast to
            ' PhoneBookResult.
            Return CType(results(0),PhoneBookResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPhoneBookAsync(ByVal invoke As GetPhoneBookInvoke)
            ' Passing Nothing as userState means a completed-event handler cannot tell this call
            ' apart from other getPhoneBook calls started the same way.
            Me.getPhoneBookAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPhoneBookAsync(ByVal invoke As GetPhoneBookInvoke, ByVal userState As Object)
            ' Same lazy caching as for deleteSDK. The field is filled on the first async call and
            ' reused for every later getPhoneBook call on this instance.
            If (Me.getPhoneBookOperationCompleted Is Nothing) Then
                Me.getPhoneBookOperationCompleted = AddressOf Me.OngetPhoneBookOperationCompleted
            End If
            ' Completion goes through OngetPhoneBookOperationCompleted rather than straight to the
            ' event. The handler list is read when the reply arrives, so handlers attached after
            ' this call starts still receive it.
            Me.InvokeAsync("getPhoneBook", New Object() {invoke}, Me.getPhoneBookOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic completion data into getPhoneBookCompletedEventArgs, which carry the
        ''' phone book result, the error, the cancel flag and the userState.
        ''' </summary>
        Private Sub OngetPhoneBookOperationCompleted(ByVal arg As Object)
            ' With no handler attached, a finished or failed phone book request is discarded
            ' silently.
            If (Not (Me.getPhoneBookCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured by getPhoneBookAsync, so handlers need no
                ' marshalling back to the calling thread.
                RaiseEvent getPhoneBookCompleted(Me, New getPhoneBookCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("activateForward", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function activateForward(ByVal invoke As SetForwardInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The SetForwardInvoke object is sent as the single RPC parameter. Its members are
            ' serialised under the request namespace named in the attribute above.
            Dim results() As Object = Me.Invoke("activateForward", New Object() {invoke})
            ' The reply element is named status by the attribute on the return value, and it is
            ' decoded into RallarexStatus. This is the return type shared by the forward,
            ' do-not-disturb, routing and call commands.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginactivateForward(ByVal invoke As SetForwardInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This call shares its network path with activateForward. Only the moment at which the
            ' caller collects the result differs.
            Return Me.BeginInvoke("activateForward", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndactivateForward(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Must receive the IAsyncResult that BeginactivateForward returned. Any SOAP or
            ' transport failure is rethrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub activateForwardAsync(ByVal invoke As SetForwardInvoke)
            ' Delegates to the two-argument overload with Nothing as userState.
            Me.activateForwardAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub activateForwardAsync(ByVal invoke As SetForwardInvoke, ByVal userState As Object)
            ' The field is Nothing until the first activateForwardAsync call. After that, every
            ' async activateForward on this instance reuses the same delegate.
            If (Me.activateForwardOperationCompleted Is Nothing) Then
                Me.activateForwardOperationCompleted = AddressOf Me.OnactivateForwardOperationCompleted
            End If
            ' Sends the SetForwardInvoke object and returns immediately. The outcome arrives later
            ' through OnactivateForwardOperationCompleted.
            Me.InvokeAsync("activateForward", New Object() {invoke}, Me.activateForwardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context once the forward request has finished, failed or been
        ''' cancelled.
        ''' </summary>
        Private Sub OnactivateForwardOperationCompleted(ByVal arg As Object)
            ' No subscribers means the status, and any exception, is not reported anywhere.
            If (Not (Me.activateForwardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler that reads only the status, without checking Error and Cancelled in
                ' the args, may miss that the forward was never set.
                RaiseEvent activateForwardCompleted(Me, New activateForwardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelForward", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function cancelForward(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Unlike activateForward, only the session id string is sent. Cancelling a forward
            ' therefore takes no forwarding details.
            Dim results() As Object = Me.Invoke("cancelForward", New Object() {sessionId})
            ' Same single-element reply as activateForward, decoded into RallarexStatus from the
            ' status element.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegincancelForward(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The session id is the only request content. The state object is passed back through
            ' the IAsyncResult for the callback's use.
            Return Me.BeginInvoke("cancelForward", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndcancelForward(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Blocks until cancelForward completes if the callback has not yet fired, then returns
            ' the status or rethrows the failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelForwardAsync(ByVal sessionId As String)
            ' Convenience overload that supplies Nothing as userState.
            Me.cancelForwardAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelForwardAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Caches the completion delegate for cancelForward on first use, in a field separate
            ' from the one for activateForward.
            If (Me.cancelForwardOperationCompleted Is Nothing) Then
                Me.cancelForwardOperationCompleted = AddressOf Me.OncancelForwardOperationCompleted
            End If
            ' Each operation has its own delegate field and event, so results of cancelForward and
            ' activateForward calls running at the same time never reach each other's handlers.
            Me.InvokeAsync("cancelForward", New Object() {sessionId}, Me.cancelForwardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the generic completion of a cancelForward call into
        ''' cancelForwardCompletedEventArgs.
        ''' </summary>
        Private Sub OncancelForwardOperationCompleted(ByVal arg As Object)
            ' The event is raised only while at least one handler is attached to
            ' cancelForwardCompleted.
            If (Not (Me.cancelForwardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelForwardCompleted(Me, New cancelForwardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getStaticState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getStaticState(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("getStaticStateReturn")> RallarexStaticState
            ' The attribute on the return value names the reply element getStaticStateReturn, not
            ' the result or status used elsewhere. The deserializer looks for that name when
            ' filling RallarexStaticState.
            Dim results() As Object = Me.Invoke("getStaticState", New Object() {sessionId})
            ' CType raises InvalidCastException if the decoded element does not have the declared
            ' type.
            Return CType(results(0),RallarexStaticState)
        End Function
        
        '''<remarks/>
        Public Function BegingetStaticState(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Pair with EndgetStaticState, which does the cast to RallarexStaticState.
            Return Me.BeginInvoke("getStaticState", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetStaticState(ByVal asyncResult As System.IAsyncResult) As RallarexStaticState
            ' The IAsyncResult must come from BegingetStaticState on this same proxy. EndInvoke
            ' then yields the decoded reply array or rethrows the failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStaticState)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStaticStateAsync(ByVal sessionId As String)
            ' Forwards to the userState overload with Nothing.
            Me.getStaticStateAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStaticStateAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Creates and caches the getStaticState completion delegate on first use.
            If (Me.getStaticStateOperationCompleted Is Nothing) Then
                Me.getStaticStateOperationCompleted = AddressOf Me.OngetStaticStateOperationCompleted
            End If
            ' Starts the request and returns at once. The RallarexStaticState value reaches
            ' callers only through the getStaticStateCompleted event.
            Me.InvokeAsync("getStaticState", New Object() {sessionId}, Me.getStaticStateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base class's completion data into getStaticStateCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OngetStaticStateOperationCompleted(ByVal arg As Object)
            ' Without a handler on getStaticStateCompleted, the retrieved state is thrown away.
            If (Not (Me.getStaticStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStaticStateCompleted(Me, New getStaticStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getNomadicState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getNomadicState(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> NomadicStateResult
            ' Same session-id-only request as getStaticState, but the reply element is named
            ' result and decoded into NomadicStateResult.
            Dim results() As Object = Me.Invoke("getNomadicState", New Object() {sessionId})
            ' The reply has no out parameters, so index 0 holds the only value.
            Return CType(results(0),NomadicStateResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetNomadicState(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This is the asynchronous counterpart of getNomadicState. The value is collected with
            ' EndgetNomadicState.
            Return Me.BeginInvoke("getNomadicState", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetNomadicState(ByVal asyncResult As System.IAsyncResult) As NomadicStateResult
            ' Rethrows any error from the request, so callers of EndgetNomadicState need the same
            ' exception handling as callers of the blocking getNomadicState.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),NomadicStateResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getNomadicStateAsync(ByVal sessionId As String)
            ' Supplies Nothing as userState to the two-argument overload.
            Me.getNomadicStateAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getNomadicStateAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The getNomadicState completion delegate is cached here on first use.
            If (Me.getNomadicStateOperationCompleted Is Nothing) Then
                Me.getNomadicStateOperationCompleted = AddressOf Me.OngetNomadicStateOperationCompleted
            End If
            ' The userState given here comes back unchanged in getNomadicStateCompletedEventArgs.
            ' It lets one handler match replies to the requests it started.
            Me.InvokeAsync("getNomadicState", New Object() {sessionId}, Me.getNomadicStateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the result of a getNomadicState call to the matching event.
        ''' </summary>
        Private Sub OngetNomadicStateOperationCompleted(ByVal arg As Object)
            ' A completion with no subscribers is dropped, so no error from getNomadicStateAsync
            ' is reported then.
            If (Not (Me.getNomadicStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNomadicStateCompleted(Me, New getNomadicStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function activateDynamicRouting(ByVal invoke As ActivateDynamicRoutingInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The string passed is this class's .NET method name. The base class uses it to locate
            ' this method and read the SoapRpcMethodAttribute placed on it.
            Dim results() As Object = Me.Invoke("activateDynamicRouting", New Object() {invoke})
            ' The status element of the reply is returned as RallarexStatus, the same as for the
            ' other commands.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginactivateDynamicRouting(ByVal invoke As ActivateDynamicRoutingInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the ActivateDynamicRoutingInvoke object without waiting. The status is
            ' collected through EndactivateDynamicRouting.
            Return Me.BeginInvoke("activateDynamicRouting", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndactivateDynamicRouting(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Blocks until the reply arrives if the call is still pending, and rethrows any
            ' failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub activateDynamicRoutingAsync(ByVal invoke As ActivateDynamicRoutingInvoke)
            ' Forwards to the overload that takes a userState, passing Nothing.
            Me.activateDynamicRoutingAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub activateDynamicRoutingAsync(ByVal invoke As ActivateDynamicRoutingInvoke, ByVal userState As Object)
            ' Lazily caches the completion delegate for activateDynamicRouting.
            If (Me.activateDynamicRoutingOperationCompleted Is Nothing) Then
                Me.activateDynamicRoutingOperationCompleted = AddressOf Me.OnactivateDynamicRoutingOperationCompleted
            End If
            ' Uses the .NET method name, like the blocking call, so all three calling styles share
            ' the attribute set placed on activateDynamicRouting.
            Me.InvokeAsync("activateDynamicRouting", New Object() {invoke}, Me.activateDynamicRoutingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion data into activateDynamicRoutingCompletedEventArgs.
        ''' </summary>
        Private Sub OnactivateDynamicRoutingOperationCompleted(ByVal arg As Object)
            ' Raises the event only while at least one handler is attached.
            If (Not (Me.activateDynamicRoutingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent activateDynamicRoutingCompleted(Me, New activateDynamicRoutingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function cancelDynamicRouting(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Only the session id is sent. As in activateDynamicRouting, the string passed names
            ' the .NET method whose attributes the base class reads.
            Dim results() As Object = Me.Invoke("cancelDynamicRouting", New Object() {sessionId})
            ' The status reply is unpacked from index 0 of the result array.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegincancelDynamicRouting(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins cancelDynamicRouting asynchronously. The matching End method is
            ' EndcancelDynamicRouting.
            Return Me.BeginInvoke("cancelDynamicRouting", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndcancelDynamicRouting(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Any exception from the request surfaces here rather than at the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelDynamicRoutingAsync(ByVal sessionId As String)
            ' Forwards to the userState overload with Nothing.
            Me.cancelDynamicRoutingAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelDynamicRoutingAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Caches the cancelDynamicRouting completion delegate on the first async call.
            If (Me.cancelDynamicRoutingOperationCompleted Is Nothing) Then
                Me.cancelDynamicRoutingOperationCompleted = AddressOf Me.OncancelDynamicRoutingOperationCompleted
            End If
            ' Starts the request. The status arrives through
            ' OncancelDynamicRoutingOperationCompleted on the captured context.
            Me.InvokeAsync("cancelDynamicRouting", New Object() {sessionId}, Me.cancelDynamicRoutingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the outcome of a cancelDynamicRouting call to subscribers of
        ''' cancelDynamicRoutingCompleted.
        ''' </summary>
        Private Sub OncancelDynamicRoutingOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the outcome is ignored.
            If (Not (Me.cancelDynamicRoutingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelDynamicRoutingCompleted(Me, New cancelDynamicRoutingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getDynamicRouting(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> DynamicRoutingResult
            ' Sends the session id and expects a reply element named result, decoded into
            ' DynamicRoutingResult.
            Dim results() As Object = Me.Invoke("getDynamicRouting", New Object() {sessionId})
            ' Raises InvalidCastException if the decoded value does not have the declared type.
            Return CType(results(0),DynamicRoutingResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetDynamicRouting(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This is the Begin half of getDynamicRouting. Its IAsyncResult must be handed to
            ' EndgetDynamicRouting.
            Return Me.BeginInvoke("getDynamicRouting", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetDynamicRouting(ByVal asyncResult As System.IAsyncResult) As DynamicRoutingResult
            ' Blocks if the request is still running, then returns the decoded reply or rethrows
            ' the failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DynamicRoutingResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDynamicRoutingAsync(ByVal sessionId As String)
            ' Passes Nothing as userState.
            Me.getDynamicRoutingAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDynamicRoutingAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazily creates the getDynamicRouting completion delegate.
            If (Me.getDynamicRoutingOperationCompleted Is Nothing) Then
                Me.getDynamicRoutingOperationCompleted = AddressOf Me.OngetDynamicRoutingOperationCompleted
            End If
            ' Returns at once. The DynamicRoutingResult is delivered in
            ' getDynamicRoutingCompletedEventArgs.
            Me.InvokeAsync("getDynamicRouting", New Object() {sessionId}, Me.getDynamicRoutingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion of a getDynamicRouting call into the event args its subscribers
        ''' expect.
        ''' </summary>
        Private Sub OngetDynamicRoutingOperationCompleted(ByVal arg As Object)
            If (Not (Me.getDynamicRoutingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDynamicRoutingCompleted(Me, New getDynamicRoutingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("activateDoNotDisturb", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function activateDoNotDisturb(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Sends only the session id. The reply is the status element, decoded into
            ' RallarexStatus.
            Dim results() As Object = Me.Invoke("activateDoNotDisturb", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginactivateDoNotDisturb(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts activateDoNotDisturb without waiting. The status is collected through
            ' EndactivateDoNotDisturb.
            Return Me.BeginInvoke("activateDoNotDisturb", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndactivateDoNotDisturb(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Rethrows any error from the request, or returns its status.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub activateDoNotDisturbAsync(ByVal sessionId As String)
            ' Forwards to the userState overload with Nothing.
            Me.activateDoNotDisturbAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub activateDoNotDisturbAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Caches the activateDoNotDisturb completion delegate on first use.
            If (Me.activateDoNotDisturbOperationCompleted Is Nothing) Then
                Me.activateDoNotDisturbOperationCompleted = AddressOf Me.OnactivateDoNotDisturbOperationCompleted
            End If
            ' The completion is posted to OnactivateDoNotDisturbOperationCompleted on the captured
            ' context.
            Me.InvokeAsync("activateDoNotDisturb", New Object() {sessionId}, Me.activateDoNotDisturbOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the outcome of activateDoNotDisturb to the matching event.
        ''' </summary>
        Private Sub OnactivateDoNotDisturbOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the status and any error are discarded.
            If (Not (Me.activateDoNotDisturbCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent activateDoNotDisturbCompleted(Me, New activateDoNotDisturbCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("cancelDoNotDisturb", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function cancelDoNotDisturb(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Mirrors activateDoNotDisturb: only the session id is sent, and the status element is
            ' returned.
            Dim results() As Object = Me.Invoke("cancelDoNotDisturb", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegincancelDoNotDisturb(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins cancelDoNotDisturb. The IAsyncResult must go to EndcancelDoNotDisturb.
            Return Me.BeginInvoke("cancelDoNotDisturb", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndcancelDoNotDisturb(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Blocks until completion if needed, and rethrows any failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelDoNotDisturbAsync(ByVal sessionId As String)
            ' Passes Nothing as userState.
            Me.cancelDoNotDisturbAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelDoNotDisturbAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazily creates the cancelDoNotDisturb completion delegate.
            If (Me.cancelDoNotDisturbOperationCompleted Is Nothing) Then
                Me.cancelDoNotDisturbOperationCompleted = AddressOf Me.OncancelDoNotDisturbOperationCompleted
            End If
            ' Starts the request and returns immediately.
            Me.InvokeAsync("cancelDoNotDisturb", New Object() {sessionId}, Me.cancelDoNotDisturbOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers a finished cancelDoNotDisturb call to its event subscribers.
        ''' </summary>
        Private Sub OncancelDoNotDisturbOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelDoNotDisturbCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelDoNotDisturbCompleted(Me, New cancelDoNotDisturbCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("makeCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function makeCall(ByVal invoke As MakeCallInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The MakeCallInvoke object is sent as the one RPC parameter. The reply carries only a
            ' status, not a call object.
            Dim results() As Object = Me.Invoke("makeCall", New Object() {invoke})
            ' The status is read from index 0 of the reply array.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginmakeCall(ByVal invoke As MakeCallInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Places the call request without waiting. EndmakeCall returns its status or rethrows
            ' its failure.
            Return Me.BeginInvoke("makeCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndmakeCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Must receive the IAsyncResult that BeginmakeCall returned on this proxy.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub makeCallAsync(ByVal invoke As MakeCallInvoke)
            ' Forwards to the userState overload with Nothing.
            Me.makeCallAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub makeCallAsync(ByVal invoke As MakeCallInvoke, ByVal userState As Object)
            ' Caches the makeCall completion delegate on the first async call.
            If (Me.makeCallOperationCompleted Is Nothing) Then
                Me.makeCallOperationCompleted = AddressOf Me.OnmakeCallOperationCompleted
            End If
            ' Returns at once. The status arrives through the makeCallCompleted event.
            Me.InvokeAsync("makeCall", New Object() {invoke}, Me.makeCallOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion of makeCall into makeCallCompletedEventArgs.
        ''' </summary>
        Private Sub OnmakeCallOperationCompleted(ByVal arg As Object)
            ' With no subscribers, a failed call request goes unreported.
            If (Not (Me.makeCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent makeCallCompleted(Me, New makeCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("takeCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function takeCall(ByVal invoke As TakeCallInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Sends the TakeCallInvoke object as the single parameter and returns the status
            ' element.
            Dim results() As Object = Me.Invoke("takeCall", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegintakeCall(ByVal invoke As TakeCallInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins takeCall. The result is collected with EndtakeCall.
            Return Me.BeginInvoke("takeCall", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndtakeCall(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Blocks if needed, and rethrows any SOAP or transport failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub takeCallAsync(ByVal invoke As TakeCallInvoke)
            ' Passes Nothing as userState.
            Me.takeCallAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub takeCallAsync(ByVal invoke As TakeCallInvoke, ByVal userState As Object)
            ' Lazily caches the takeCall completion delegate.
            If (Me.takeCallOperationCompleted Is Nothing) Then
                Me.takeCallOperationCompleted = AddressOf Me.OntakeCallOperationCompleted
            End If
            ' Starts the request. Completion goes through OntakeCallOperationCompleted.
            Me.InvokeAsync("takeCall", New Object() {invoke}, Me.takeCallOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the outcome of takeCall to subscribers of takeCallCompleted.
        ''' </summary>
        Private Sub OntakeCallOperationCompleted(ByVal arg As Object)
            ' The event is raised only while a handler is attached.
            If (Not (Me.takeCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent takeCallCompleted(Me, New takeCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("takeCurrentCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function takeCurrentCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Unlike takeCall, only the session id is sent, with no request object. The reply is
            ' still a status element.
            Dim results() As Object = Me.Invoke("takeCurrentCall", New Object() {sessionId})
            ' Reads the single reply value from index 0 and casts it to RallarexStatus.
            Return CType(results(0),RallarexStatus)
        End Function
        
    End Class
    
End Namespace
