Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace PhoneService
    
    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub activatePersonalAttendantAsync(ByVal sessionId As String)
            ' Passing Nothing as the user state means the completion event's UserState is Nothing.
            ' A caller that starts several overlapping activatePersonalAttendant calls through
            ' this overload has no value of its own to tell their completions apart.
            Me.activatePersonalAttendantAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub activatePersonalAttendantAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The completion delegate is built only on the first asynchronous call and kept in the
            ' field. Every later call hands the same callback to InvokeAsync instead of allocating
            ' a new delegate each time.
            If (Me.activatePersonalAttendantOperationCompleted Is Nothing) Then
                Me.activatePersonalAttendantOperationCompleted = AddressOf Me.OnactivatePersonalAttendantOperationCompleted
            End If
            ' The string must equal the name of a method on this class that carries the SOAP
            ' attributes, because the base class looks that method up to learn how to serialize
            ' the call. Renaming the method without changing the string breaks the call at run
            ' time. The sessionId becomes the single request parameter, and InvokeAsync returns at
            ' once without waiting for the reply.
            Me.InvokeAsync("activatePersonalAttendant", New Object() {sessionId}, Me.activatePersonalAttendantOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this when the exchange ends, whether it succeeded, failed or was
        ''' cancelled. Under the event-based pattern of SoapHttpClientProtocol, the call is posted
        ''' to the synchronization context captured when the request started, so on a UI thread the
        ''' handlers run on that thread.
        ''' </summary>
        Private Sub OnactivatePersonalAttendantOperationCompleted(ByVal arg As Object)
            ' The test reads the hidden backing field that Visual Basic generates for the event.
            ' If no handler is attached, the outcome of the call is discarded, including any
            ' error, and nothing is thrown.
            If (Not (Me.activatePersonalAttendantCompletedEvent) Is Nothing) Then
                ' The argument is always the InvokeCompletedEventArgs built by the base class, so
                ' this cast holds for callbacks that come from InvokeAsync. Results, Error,
                ' Cancelled and UserState are copied into the operation's own event args without
                ' being inspected here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent activatePersonalAttendantCompleted(Me, New activatePersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function cancelPersonalAttendant(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The three personal attendant operations with a result (cancel, get and set) share
            ' the SOAPAction header "privateCommand". In RPC style the request body element is
            ' named after the method, so the body, not the header, tells the server which command
            ' is meant. Invoke blocks until the reply is parsed, and a SOAP fault is raised as a
            ' SoapException instead of returning a status.
            Dim results() As Object = Me.Invoke("cancelPersonalAttendant", New Object() {sessionId})
            ' Index 0 of the results array holds the return value, the response element named
            ' "status". Out or ByRef parameters would follow it, but this operation has none.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegincancelPersonalAttendant(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke serializes and sends the request and returns at once. The IAsyncResult
            ' it gives back is the only handle for collecting the status later through
            ' EndcancelPersonalAttendant, and the callback, if one is given, is told when the
            ' reply is ready.
            Return Me.BeginInvoke("cancelPersonalAttendant", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndcancelPersonalAttendant(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke waits if the call has not finished yet. If the exchange failed, the
            ' failure surfaces here as an exception rather than as a result, so callers of the
            ' Begin/End pair must wrap the End call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelPersonalAttendantAsync(ByVal sessionId As String)
            ' Same shape as the other single-argument async overloads: no user state is attached,
            ' so cancelPersonalAttendantCompleted reports UserState as Nothing.
            Me.cancelPersonalAttendantAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelPersonalAttendantAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The delegate field is filled once and then reused, so the first call to this
            ' overload decides the callback for all later ones.
            If (Me.cancelPersonalAttendantOperationCompleted Is Nothing) Then
                Me.cancelPersonalAttendantOperationCompleted = AddressOf Me.OncancelPersonalAttendantOperationCompleted
            End If
            ' Cancelling is sent as its own request, keyed only by sessionId. Nothing in this
            ' class records whether a personal attendant was activated before, so the order of
            ' calls is left to the server to judge.
            Me.InvokeAsync("cancelPersonalAttendant", New Object() {sessionId}, Me.cancelPersonalAttendantOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelPersonalAttendantOperationCompleted(ByVal arg As Object)
            ' With no subscriber on cancelPersonalAttendantCompleted, the returned status and any
            ' error are dropped.
            If (Not (Me.cancelPersonalAttendantCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelPersonalAttendantCompleted(Me, New cancelPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getPersonalAttendant(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> PersonalAttendantResult
            ' Uses the same "privateCommand" SOAPAction as cancel and set. The reply element is
            ' read as "result" instead of "status", and the deserializer must turn it into a
            ' PersonalAttendantResult for the cast below to succeed.
            Dim results() As Object = Me.Invoke("getPersonalAttendant", New Object() {sessionId})
            Return CType(results(0),PersonalAttendantResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetPersonalAttendant(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The request is fixed when BeginInvoke is called: changing sessionId afterwards does
            ' not affect the call already sent.
            Return Me.BeginInvoke("getPersonalAttendant", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetPersonalAttendant(ByVal asyncResult As System.IAsyncResult) As PersonalAttendantResult
            ' Must be given an IAsyncResult that came from BegingetPersonalAttendant; the element
            ' in results(0) is then the deserialized PersonalAttendantResult.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PersonalAttendantResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPersonalAttendantAsync(ByVal sessionId As String)
            Me.getPersonalAttendantAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPersonalAttendantAsync(ByVal sessionId As String, ByVal userState As Object)
            ' As in the other async overloads, the callback delegate is created lazily so repeated
            ' getPersonalAttendantAsync calls share one instance.
            If (Me.getPersonalAttendantOperationCompleted Is Nothing) Then
                Me.getPersonalAttendantOperationCompleted = AddressOf Me.OngetPersonalAttendantOperationCompleted
            End If
            ' Completion comes back through OngetPersonalAttendantOperationCompleted and then the
            ' getPersonalAttendantCompleted event, not through a return value.
            Me.InvokeAsync("getPersonalAttendant", New Object() {sessionId}, Me.getPersonalAttendantOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPersonalAttendantOperationCompleted(ByVal arg As Object)
            ' The result object is reachable only through the event args. Without a handler
            ' attached, a finished get is lost.
            If (Not (Me.getPersonalAttendantCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPersonalAttendantCompleted(Me, New getPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function setPersonalAttendant(ByVal invoke As SetPersonalAttendant) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The whole SetPersonalAttendant object is sent as the one RPC parameter named invoke,
            ' so every serializable field it holds ends up in the request body. The reply is
            ' reduced to the "status" element.
            Dim results() As Object = Me.Invoke("setPersonalAttendant", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginsetPersonalAttendant(ByVal invoke As SetPersonalAttendant, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Mirrors setPersonalAttendant but returns at once. The object passed as invoke is
            ' serialized for the request, so the Begin call should not race with code that is
            ' still changing it.
            Return Me.BeginInvoke("setPersonalAttendant", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndsetPersonalAttendant(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Any fault of the set request is thrown here, not from BeginsetPersonalAttendant,
            ' because BeginInvoke only starts the exchange.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setPersonalAttendantAsync(ByVal invoke As SetPersonalAttendant)
            ' Forwards with a Nothing user state, so concurrent set calls made through this
            ' overload cannot be told apart in setPersonalAttendantCompleted.
            Me.setPersonalAttendantAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setPersonalAttendantAsync(ByVal invoke As SetPersonalAttendant, ByVal userState As Object)
            If (Me.setPersonalAttendantOperationCompleted Is Nothing) Then
                Me.setPersonalAttendantOperationCompleted = AddressOf Me.OnsetPersonalAttendantOperationCompleted
            End If
            ' The settings object travels as the only argument, in the same single-element array
            ' the synchronous form builds.
            Me.InvokeAsync("setPersonalAttendant", New Object() {invoke}, Me.setPersonalAttendantOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetPersonalAttendantOperationCompleted(ByVal arg As Object)
            ' The status reaches callers only through setPersonalAttendantCompleted. With no
            ' handler, a failed set goes unnoticed.
            If (Not (Me.setPersonalAttendantCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setPersonalAttendantCompleted(Me, New setPersonalAttendantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_callState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_callState() As <System.Xml.Serialization.SoapElementAttribute("e_callState")> CallEvent
            ' New Object(-1) {} is an empty array in Visual Basic, because an upper bound of -1
            ' gives zero elements. The request therefore carries no parameters and no session id.
            ' The e_ operations use the namespace URL joined to the operation name as SOAPAction,
            ' unlike the session-based commands.
            Dim results() As Object = Me.Invoke("e_callState", New Object(-1) {})
            ' The reply element is "e_callState" rather than "status" or "result", and it must
            ' deserialize to a CallEvent.
            Return CType(results(0),CallEvent)
        End Function
        
        '''<remarks/>
        Public Function Begine_callState(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the parameterless e_callState exchange without blocking. The state object is
            ' handed back unchanged on the IAsyncResult.
            Return Me.BeginInvoke("e_callState", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_callState(ByVal asyncResult As System.IAsyncResult) As CallEvent
            ' Waits for the outstanding e_callState exchange if needed and rethrows any failure
            ' before the cast is reached.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CallEvent)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_callStateAsync()
            ' The parameterless overload only supplies a Nothing user state, so it shares the
            ' cached callback and event of the full overload.
            Me.e_callStateAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_callStateAsync(ByVal userState As Object)
            ' The one-time creation of the delegate relies on the field being Nothing until the
            ' first asynchronous e_callState call.
            If (Me.e_callStateOperationCompleted Is Nothing) Then
                Me.e_callStateOperationCompleted = AddressOf Me.One_callStateOperationCompleted
            End If
            ' An empty argument array is sent, the same as in the blocking form, so the
            ' synchronous and asynchronous forms produce the same request.
            Me.InvokeAsync("e_callState", New Object(-1) {}, Me.e_callStateOperationCompleted, userState)
        End Sub
        
        Private Sub One_callStateOperationCompleted(ByVal arg As Object)
            ' The CallEvent in the reply is passed on only when a handler listens to
            ' e_callStateCompleted.
            If (Not (Me.e_callStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_callStateCompleted(Me, New e_callStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_phoneStaticState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_phoneStaticState() As <System.Xml.Serialization.SoapElementAttribute("e_phoneStaticState")> PhoneStaticStateEvent
            ' Same parameterless pattern as e_callState, but the SOAPAction and reply element are
            ' "e_phoneStaticState", and the value must be a PhoneStaticStateEvent.
            Dim results() As Object = Me.Invoke("e_phoneStaticState", New Object(-1) {})
            Return CType(results(0),PhoneStaticStateEvent)
        End Function
        
        '''<remarks/>
        Public Function Begine_phoneStaticState(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' No request parameters exist for this operation, so the Begin form takes only the
            ' callback and the state object.
            Return Me.BeginInvoke("e_phoneStaticState", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_phoneStaticState(ByVal asyncResult As System.IAsyncResult) As PhoneStaticStateEvent
            ' EndInvoke is called with the handle from Begine_phoneStaticState. A handle from
            ' another operation would not carry a PhoneStaticStateEvent at index 0.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PhoneStaticStateEvent)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_phoneStaticStateAsync()
            Me.e_phoneStaticStateAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_phoneStaticStateAsync(ByVal userState As Object)
            ' The cached callback means One_phoneStaticStateOperationCompleted is bound once for
            ' the life of this proxy instance.
            If (Me.e_phoneStaticStateOperationCompleted Is Nothing) Then
                Me.e_phoneStaticStateOperationCompleted = AddressOf Me.One_phoneStaticStateOperationCompleted
            End If
            Me.InvokeAsync("e_phoneStaticState", New Object(-1) {}, Me.e_phoneStaticStateOperationCompleted, userState)
        End Sub
        
        Private Sub One_phoneStaticStateOperationCompleted(ByVal arg As Object)
            ' The event args are built only when at least one handler is attached, so unobserved
            ' completions create no event object.
            If (Not (Me.e_phoneStaticStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_phoneStaticStateCompleted(Me, New e_phoneStaticStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_phoneStaticState2", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_phoneStaticState2() As <System.Xml.Serialization.SoapElementAttribute("e_phoneStaticState2")> PhoneStaticStateEvent2
            ' A separate operation from e_phoneStaticState, with its own SOAPAction and reply
            ' element ending in 2, and its own reply type PhoneStaticStateEvent2. The two are not
            ' interchangeable in the cast.
            Dim results() As Object = Me.Invoke("e_phoneStaticState2", New Object(-1) {})
            Return CType(results(0),PhoneStaticStateEvent2)
        End Function
        
        '''<remarks/>
        Public Function Begine_phoneStaticState2(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same non-blocking form as the other parameterless e_ operations, differing only in
            ' the operation name that the base class resolves.
            Return Me.BeginInvoke("e_phoneStaticState2", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_phoneStaticState2(ByVal asyncResult As System.IAsyncResult) As PhoneStaticStateEvent2
            ' Index 0 holds the e_phoneStaticState2 element once it has been deserialized, and the
            ' cast requires a PhoneStaticStateEvent2.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PhoneStaticStateEvent2)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_phoneStaticState2Async()
            Me.e_phoneStaticState2Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_phoneStaticState2Async(ByVal userState As Object)
            ' The delegate field is specific to e_phoneStaticState2, so its completions never run
            ' the handler of e_phoneStaticState.
            If (Me.e_phoneStaticState2OperationCompleted Is Nothing) Then
                Me.e_phoneStaticState2OperationCompleted = AddressOf Me.One_phoneStaticState2OperationCompleted
            End If
            Me.InvokeAsync("e_phoneStaticState2", New Object(-1) {}, Me.e_phoneStaticState2OperationCompleted, userState)
        End Sub
        
        Private Sub One_phoneStaticState2OperationCompleted(ByVal arg As Object)
            ' Only subscribers of e_phoneStaticState2Completed see this result. Handlers on the
            ' similarly named e_phoneStaticStateCompleted event are not raised.
            If (Not (Me.e_phoneStaticState2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_phoneStaticState2Completed(Me, New e_phoneStaticState2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_nomadeState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_nomadeState() As <System.Xml.Serialization.SoapElementAttribute("e_nomadeState")> NomadeStateEvent
            ' Parameterless call whose SOAPAction and reply element are "e_nomadeState". The body
            ' is deserialized into a NomadeStateEvent.
            Dim results() As Object = Me.Invoke("e_nomadeState", New Object(-1) {})
            Return CType(results(0),NomadeStateEvent)
        End Function
        
        '''<remarks/>
        Public Function Begine_nomadeState(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns the IAsyncResult needed by Ende_nomadeState, and no request parameters are
            ' captured.
            Return Me.BeginInvoke("e_nomadeState", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_nomadeState(ByVal asyncResult As System.IAsyncResult) As NomadeStateEvent
            ' A fault or transport error of the e_nomadeState exchange appears as an exception at
            ' this point.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),NomadeStateEvent)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_nomadeStateAsync()
            Me.e_nomadeStateAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_nomadeStateAsync(ByVal userState As Object)
            ' The delegate is created lazily, like the other operations, and then shared by every
            ' e_nomadeStateAsync call on this instance.
            If (Me.e_nomadeStateOperationCompleted Is Nothing) Then
                Me.e_nomadeStateOperationCompleted = AddressOf Me.One_nomadeStateOperationCompleted
            End If
            Me.InvokeAsync("e_nomadeState", New Object(-1) {}, Me.e_nomadeStateOperationCompleted, userState)
        End Sub
        
        Private Sub One_nomadeStateOperationCompleted(ByVal arg As Object)
            ' Results reach callers only through e_nomadeStateCompleted; nothing is stored on the
            ' proxy.
            If (Not (Me.e_nomadeStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_nomadeStateCompleted(Me, New e_nomadeStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_personalAttendantState", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_personalAttendantState() As <System.Xml.Serialization.SoapElementAttribute("e_personalAttendantState")> PersonalAttendantStateEvent
            ' Reads the personal attendant state through a parameterless call. The session-based
            ' getPersonalAttendant instead sends a sessionId and reads a "result" element of a
            ' different type.
            Dim results() As Object = Me.Invoke("e_personalAttendantState", New Object(-1) {})
            Return CType(results(0),PersonalAttendantStateEvent)
        End Function
        
        '''<remarks/>
        Public Function Begine_personalAttendantState(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the e_personalAttendantState exchange with an empty argument array, matching
            ' the blocking form.
            Return Me.BeginInvoke("e_personalAttendantState", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_personalAttendantState(ByVal asyncResult As System.IAsyncResult) As PersonalAttendantStateEvent
            ' The value returned must be a PersonalAttendantStateEvent, not the
            ' PersonalAttendantResult that getPersonalAttendant returns.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PersonalAttendantStateEvent)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_personalAttendantStateAsync()
            Me.e_personalAttendantStateAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_personalAttendantStateAsync(ByVal userState As Object)
            ' Binds One_personalAttendantStateOperationCompleted once, on the first asynchronous
            ' call.
            If (Me.e_personalAttendantStateOperationCompleted Is Nothing) Then
                Me.e_personalAttendantStateOperationCompleted = AddressOf Me.One_personalAttendantStateOperationCompleted
            End If
            Me.InvokeAsync("e_personalAttendantState", New Object(-1) {}, Me.e_personalAttendantStateOperationCompleted, userState)
        End Sub
        
        Private Sub One_personalAttendantStateOperationCompleted(ByVal arg As Object)
            ' No handler on e_personalAttendantStateCompleted means the state event is discarded.
            If (Not (Me.e_personalAttendantStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_personalAttendantStateCompleted(Me, New e_personalAttendantStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_unanswdCallNotif", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_unanswdCallNotif() As <System.Xml.Serialization.SoapElementAttribute("e_unanswdCallNotif")> UnansweredCallEvent
            ' The operation name keeps the shortened spelling "e_unanswdCallNotif" in the
            ' SOAPAction, the Invoke string and the reply element. All three must stay identical
            ' for serialization to match, and the reply becomes an UnansweredCallEvent.
            Dim results() As Object = Me.Invoke("e_unanswdCallNotif", New Object(-1) {})
            Return CType(results(0),UnansweredCallEvent)
        End Function
        
        '''<remarks/>
        Public Function Begine_unanswdCallNotif(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking form of the same empty-argument request.
            Return Me.BeginInvoke("e_unanswdCallNotif", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_unanswdCallNotif(ByVal asyncResult As System.IAsyncResult) As UnansweredCallEvent
            ' Casts the first result to UnansweredCallEvent after EndInvoke has rethrown any
            ' failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),UnansweredCallEvent)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_unanswdCallNotifAsync()
            Me.e_unanswdCallNotifAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_unanswdCallNotifAsync(ByVal userState As Object)
            ' The delegate is cached like the others, so the completion callback for
            ' e_unanswdCallNotif is created only once.
            If (Me.e_unanswdCallNotifOperationCompleted Is Nothing) Then
                Me.e_unanswdCallNotifOperationCompleted = AddressOf Me.One_unanswdCallNotifOperationCompleted
            End If
            Me.InvokeAsync("e_unanswdCallNotif", New Object(-1) {}, Me.e_unanswdCallNotifOperationCompleted, userState)
        End Sub
        
        Private Sub One_unanswdCallNotifOperationCompleted(ByVal arg As Object)
            ' Completions are surfaced only to subscribers of e_unanswdCallNotifCompleted.
            If (Not (Me.e_unanswdCallNotifCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_unanswdCallNotifCompleted(Me, New e_unanswdCallNotifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/phone/e_callChange", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function e_callChange() As <System.Xml.Serialization.SoapElementAttribute("e_callChange")> callChangedEvent
            ' The reply element "e_callChange" is deserialized into the type named
            ' callChangedEvent, whose name starts with a lower-case c, and index 0 must hold that
            ' type.
            Dim results() As Object = Me.Invoke("e_callChange", New Object(-1) {})
            Return CType(results(0),callChangedEvent)
        End Function
        
        '''<remarks/>
        Public Function Begine_callChange(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the parameterless e_callChange exchange and returns a handle for
            ' Ende_callChange.
            Return Me.BeginInvoke("e_callChange", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function Ende_callChange(ByVal asyncResult As System.IAsyncResult) As callChangedEvent
            ' Waits for the reply if needed and throws on failure before the cast below is
            ' reached.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),callChangedEvent)
        End Function
        
        '''<remarks/>
        Public Overloads Sub e_callChangeAsync()
            Me.e_callChangeAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub e_callChangeAsync(ByVal userState As Object)
            ' Creates the completion delegate only on the first call; later e_callChangeAsync
            ' calls reuse it.
            If (Me.e_callChangeOperationCompleted Is Nothing) Then
                Me.e_callChangeOperationCompleted = AddressOf Me.One_callChangeOperationCompleted
            End If
            Me.InvokeAsync("e_callChange", New Object(-1) {}, Me.e_callChangeOperationCompleted, userState)
        End Sub
        
        Private Sub One_callChangeOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when e_callChangeCompleted has no handlers.
            If (Not (Me.e_callChangeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_callChangeCompleted(Me, New e_callChangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallRecordCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getCallRecordCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexCallRecordCapabilities
            ' Uses its own name as SOAPAction, unlike the personal attendant commands. It takes
            ' the sessionId and reads a "result" element typed as RallarexCallRecordCapabilities.
            Dim results() As Object = Me.Invoke("getCallRecordCapabilities", New Object() {sessionId})
            Return CType(results(0),RallarexCallRecordCapabilities)
        End Function
        
        '''<remarks/>
        Public Function BegingetCallRecordCapabilities(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Captures sessionId into the request array now and returns the handle for
            ' EndgetCallRecordCapabilities.
            Return Me.BeginInvoke("getCallRecordCapabilities", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetCallRecordCapabilities(ByVal asyncResult As System.IAsyncResult) As RallarexCallRecordCapabilities
            ' Any error of the capabilities request is rethrown here, before index 0 is cast.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexCallRecordCapabilities)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCallRecordCapabilitiesAsync(ByVal sessionId As String)
            Me.getCallRecordCapabilitiesAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCallRecordCapabilitiesAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The callback field for this operation is filled once and reused afterwards.
            If (Me.getCallRecordCapabilitiesOperationCompleted Is Nothing) Then
                Me.getCallRecordCapabilitiesOperationCompleted = AddressOf Me.OngetCallRecordCapabilitiesOperationCompleted
            End If
            Me.InvokeAsync("getCallRecordCapabilities", New Object() {sessionId}, Me.getCallRecordCapabilitiesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCallRecordCapabilitiesOperationCompleted(ByVal arg As Object)
            ' Capabilities reach callers only through getCallRecordCapabilitiesCompleted.
            If (Not (Me.getCallRecordCapabilitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCallRecordCapabilitiesCompleted(Me, New getCallRecordCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("startRecord", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function startRecord(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Starting and stopping recording are separate calls keyed by sessionId. This class
            ' keeps no recording state, so it does nothing to stop a stopRecord before any
            ' startRecord or a second startRecord; the returned status is all the caller learns.
            Dim results() As Object = Me.Invoke("startRecord", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginstartRecord(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the start request without waiting. The outcome must be collected with
            ' EndstartRecord using the returned handle.
            Return Me.BeginInvoke("startRecord", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndstartRecord(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' A failure to start recording is reported here as an exception, separately from any
            ' status the server returns on success.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub startRecordAsync(ByVal sessionId As String)
            Me.startRecordAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub startRecordAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The startRecord callback delegate is created on first use and then shared.
            If (Me.startRecordOperationCompleted Is Nothing) Then
                Me.startRecordOperationCompleted = AddressOf Me.OnstartRecordOperationCompleted
            End If
            ' Returns before the server replies, so a stopRecordAsync issued right after this call
            ' may reach the server while the start is still pending.
            Me.InvokeAsync("startRecord", New Object() {sessionId}, Me.startRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OnstartRecordOperationCompleted(ByVal arg As Object)
            ' Without a startRecordCompleted handler, the status of the start request is not
            ' observed.
            If (Not (Me.startRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent startRecordCompleted(Me, New startRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("stopRecord", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function stopRecord(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Same shape as startRecord, with the SOAPAction "stopRecord" and a "status" reply
            ' element.
            Dim results() As Object = Me.Invoke("stopRecord", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginstopRecord(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the stop request and hands back the handle that EndstopRecord requires.
            Return Me.BeginInvoke("stopRecord", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndstopRecord(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke rethrows a failed stop here before the status is cast.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub stopRecordAsync(ByVal sessionId As String)
            Me.stopRecordAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub stopRecordAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Caches the stopRecord completion delegate on first use.
            If (Me.stopRecordOperationCompleted Is Nothing) Then
                Me.stopRecordOperationCompleted = AddressOf Me.OnstopRecordOperationCompleted
            End If
            ' The request carries only the sessionId. Which recording is stopped depends on that
            ' session on the server side, not on any state in this proxy.
            Me.InvokeAsync("stopRecord", New Object() {sessionId}, Me.stopRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OnstopRecordOperationCompleted(ByVal arg As Object)
            ' The final status of stopRecord is delivered only when stopRecordCompleted has
            ' subscribers; otherwise it is dropped.
            If (Not (Me.stopRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent stopRecordCompleted(Me, New stopRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
