' A SOAP client proxy that calls a phone service over HTTP using RPC-style messages, inheriting
' all transport from SoapHttpClientProtocol. Each operation comes in three forms: a blocking call
' through Invoke, a Begin/End pair built on BeginInvoke and EndInvoke, and an event-based Async
' form that goes through InvokeAsync to a private On...OperationCompleted callback, which raises
' the matching Completed event. Each Async form shares one lazily created callback delegate field
' per operation across all its calls. An End method needs the IAsyncResult returned by its own
' Begin method. Apart from login, the operations shown take a session id string.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Declaring an event in VB also creates a hidden field named after it with an Event
        ''' suffix, such as transferCurrentCallCompletedEvent. The private completion callbacks test
        ''' that field for Nothing, so handlers must be attached with AddHandler before the Async
        ''' call finishes, or the outcome is not delivered.
        ''' </summary>
        Public Event transferCurrentCallCompleted As transferCurrentCallCompletedEventHandler
        
        Public Event holdCallCompleted As holdCallCompletedEventHandler
        
        Public Event holdCurrentCallCompleted As holdCurrentCallCompletedEventHandler
        
        Public Event sendDTMFCompleted As sendDTMFCompletedEventHandler
        
        Public Event invokeCallBackDuringCallCompleted As invokeCallBackDuringCallCompletedEventHandler
        
        Public Event blindTransferCurrentCallCompleted As blindTransferCurrentCallCompletedEventHandler
        
        Public Event reconnectCallCompleted As reconnectCallCompletedEventHandler
        
        Public Event invokeIntrudeDuringCallCompleted As invokeIntrudeDuringCallCompletedEventHandler
        
        Public Event deflectCallCompleted As deflectCallCompletedEventHandler
        
        Public Event pickupCallCompleted As pickupCallCompletedEventHandler
        
        Public Event groupPickupCompleted As groupPickupCompletedEventHandler
        
        Public Event getCallInfoCompleted As getCallInfoCompletedEventHandler
        
        Public Event getCallCapabilitiesCompleted As getCallCapabilitiesCompletedEventHandler
        
        Public Event getCurrentCallCapabilitiesCompleted As getCurrentCallCapabilitiesCompletedEventHandler
        
        Public Event getCallStateCompleted As getCallStateCompletedEventHandler
        
        Public Event getDeviceStatusCompleted As getDeviceStatusCompletedEventHandler
        
        Public Event getPhoneSetProgrammingCapabilitiesCompleted As getPhoneSetProgrammingCapabilitiesCompletedEventHandler
        
        Public Event setForwardStateCompleted As setForwardStateCompletedEventHandler
        
        Public Event setDoNotDisturbStateCompleted As setDoNotDisturbStateCompletedEventHandler
        
        Public Event activatePersonalAttendantCompleted As activatePersonalAttendantCompletedEventHandler
        
        Public Event cancelPersonalAttendantCompleted As cancelPersonalAttendantCompletedEventHandler
        
        Public Event getPersonalAttendantCompleted As getPersonalAttendantCompletedEventHandler
        
        Public Event setPersonalAttendantCompleted As setPersonalAttendantCompletedEventHandler
        
        ''' <summary>
        ''' These events follow the same Completed pattern as the rest; handlers receive the sender
        ''' and an args object carrying the result, any error, the cancelled flag and the caller's
        ''' userState.
        ''' </summary>
        Public Event e_callStateCompleted As e_callStateCompletedEventHandler
        
        Public Event e_phoneStaticStateCompleted As e_phoneStaticStateCompletedEventHandler
        
        Public Event e_phoneStaticState2Completed As e_phoneStaticState2CompletedEventHandler
        
        Public Event e_nomadeStateCompleted As e_nomadeStateCompletedEventHandler
        
        Public Event e_personalAttendantStateCompleted As e_personalAttendantStateCompletedEventHandler
        
        Public Event e_unanswdCallNotifCompleted As e_unanswdCallNotifCompletedEventHandler
        
        Public Event e_callChangeCompleted As e_callChangeCompletedEventHandler
        
        Public Event getCallRecordCapabilitiesCompleted As getCallRecordCapabilitiesCompletedEventHandler
        
        Public Event startRecordCompleted As startRecordCompletedEventHandler
        
        Public Event stopRecordCompleted As stopRecordCompletedEventHandler
        
        Public Event pauseRecordCompleted As pauseRecordCompletedEventHandler
        
        Public Event continueRecordCompleted As continueRecordCompletedEventHandler
        
        Public Event cancelRecordCompleted As cancelRecordCompletedEventHandler
        
        Public Event getRecordStateCompleted As getRecordStateCompletedEventHandler
        
        ''' <summary>
        ''' Invoke finds this method by the name string it is given and reads this attribute to
        ''' choose the SOAP action and the request and response namespaces, so the name, the
        ''' attribute and the signature must stay in step.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("login", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function login(ByVal invoke As UserLogin) As RallarexLogonResult
            ' The parameter array is serialized in order as the RPC message parts; the call blocks
            ' until the reply arrives, and a SOAP fault comes back as a thrown SoapException
            ' rather than as a returned value.
            Dim results() As Object = Me.Invoke("login", New Object() {invoke})
            ' results(0) holds the return value and any out parameters follow it. The cast assumes
            ' the reply deserialized to RallarexLogonResult.
            Return CType(results(0),RallarexLogonResult)
        End Function
        
        ''' <summary>
        ''' Returns at once; callback runs on a worker thread when the reply arrives, and asyncState
        ''' comes back as IAsyncResult.AsyncState, so a caller can match replies to requests.
        ''' </summary>
        Public Function Beginlogin(ByVal invoke As UserLogin, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("login", New Object() {invoke}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult from Beginlogin; one taken from another operation's Begin
        ''' call would be read against the wrong reply type.
        ''' </summary>
        Public Function Endlogin(ByVal asyncResult As System.IAsyncResult) As RallarexLogonResult
            ' EndInvoke waits if the call is still running and rethrows any transport error or
            ' SOAP fault here, not in Beginlogin.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexLogonResult)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means this call cannot later be singled out with
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub loginAsync(ByVal invoke As UserLogin)
            Me.loginAsync(invoke, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based form: the outcome arrives through the loginCompleted event instead of a
        ''' return value or an IAsyncResult.
        ''' </summary>
        Public Overloads Sub loginAsync(ByVal invoke As UserLogin, ByVal userState As Object)
            ' The delegate is built only on the first Async call and then reused, so repeated
            ' calls do not allocate a new one each time.
            If (Me.loginOperationCompleted Is Nothing) Then
                Me.loginOperationCompleted = AddressOf Me.OnloginOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context, so the completion
            ' callback, and with it the event, runs on that context, such as the UI thread of a
            ' forms application.
            Me.InvokeAsync("login", New Object() {invoke}, Me.loginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync produces; it is cast back here
        ''' because the delegate signature only allows Object.
        ''' </summary>
        Private Sub OnloginOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the whole outcome is dropped, including any Error, so a
            ' failed call made this way goes unnoticed.
            If (Not (Me.loginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four parts are passed on: Results holds the deserialized reply, Error is set
                ' when the call failed, Cancelled is True after CancelAsync, and UserState is what
                ' the caller passed in.
                RaiseEvent loginCompleted(Me, New loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only the session id string; the reply is read as a RallarexStatus, not as a
        ''' success flag.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("logout", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function logout(ByVal sessionId As String) As RallarexStatus
            ' Same blocking path as login: a fault is thrown, and only a normal reply reaches the
            ' cast below.
            Dim results() As Object = Me.Invoke("logout", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function Beginlogout(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same Begin pattern as Beginlogin; callback and asyncState are passed straight
            ' through to BeginInvoke.
            Return Me.BeginInvoke("logout", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function Endlogout(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Rethrows any failure from the call started by Beginlogout.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub logoutAsync(ByVal sessionId As String)
            ' Convenience overload with no userState.
            Me.logoutAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub logoutAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazily stores the logout callback delegate, the same caching as in loginAsync.
            If (Me.logoutOperationCompleted Is Nothing) Then
                Me.logoutOperationCompleted = AddressOf Me.OnlogoutOperationCompleted
            End If
            ' The logoutCompleted event carries the outcome; nothing is returned here.
            Me.InvokeAsync("logout", New Object() {sessionId}, Me.logoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogoutOperationCompleted(ByVal arg As Object)
            ' No handlers means the reply or error is discarded.
            If (Not (Me.logoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent logoutCompleted(Me, New logoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Subscribe sends a SubscribeInvoke object as its single message part.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("subscribe", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function subscribe(ByVal invoke As SubscribeInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The SoapElementAttribute on the return type names the reply part "status", and
            ' deserialization looks for that name; if it is renamed on one side only, the reply
            ' can no longer be read into results(0).
            Dim results() As Object = Me.Invoke("subscribe", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function Beginsubscribe(ByVal invoke As SubscribeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Pairs with Endsubscribe; the IAsyncResult returned here is the only handle to the
            ' pending call.
            Return Me.BeginInvoke("subscribe", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function Endsubscribe(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Blocks until the subscribe reply arrives if it has not yet, then rethrows any
            ' failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub subscribeAsync(ByVal invoke As SubscribeInvoke)
            ' Delegates to the two-argument overload with Nothing as userState.
            Me.subscribeAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub subscribeAsync(ByVal invoke As SubscribeInvoke, ByVal userState As Object)
            ' The subscribe delegate field starts as Nothing and is filled on the first Async
            ' call.
            If (Me.subscribeOperationCompleted Is Nothing) Then
                Me.subscribeOperationCompleted = AddressOf Me.OnsubscribeOperationCompleted
            End If
            ' The outcome is raised through subscribeCompleted on the captured context.
            Me.InvokeAsync("subscribe", New Object() {invoke}, Me.subscribeOperationCompleted, userState)
        End Sub
        
        Private Sub OnsubscribeOperationCompleted(ByVal arg As Object)
            ' Discards the outcome when subscribeCompleted has no handlers.
            If (Not (Me.subscribeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent subscribeCompleted(Me, New subscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' unsubscribe uses the same "status" return part name as subscribe, and both return
        ''' RallarexStatus. Check that status rather than assuming success when no exception is thrown.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("unsubscribe", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function unsubscribe(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Only the session id is sent; the blocking call throws on a fault.
            Dim results() As Object = Me.Invoke("unsubscribe", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function Beginunsubscribe(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same Begin pattern, keyed by the "unsubscribe" name string.
            Return Me.BeginInvoke("unsubscribe", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function Endunsubscribe(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' Must receive the IAsyncResult from Beginunsubscribe.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub unsubscribeAsync(ByVal sessionId As String)
            ' Overload with no userState, so CancelAsync cannot target this call alone.
            Me.unsubscribeAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub unsubscribeAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Caches the unsubscribe callback delegate on first use.
            If (Me.unsubscribeOperationCompleted Is Nothing) Then
                Me.unsubscribeOperationCompleted = AddressOf Me.OnunsubscribeOperationCompleted
            End If
            ' Completion is reported through unsubscribeCompleted.
            Me.InvokeAsync("unsubscribe", New Object() {sessionId}, Me.unsubscribeOperationCompleted, userState)
        End Sub
        
        Private Sub OnunsubscribeOperationCompleted(ByVal arg As Object)
            ' The reply and any error are lost when unsubscribeCompleted has no handlers.
            If (Not (Me.unsubscribeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent unsubscribeCompleted(Me, New unsubscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return part here is named "result" rather than "status"; deserialization expects
        ''' that exact name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getPhoneCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getPhoneCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexPhoneCapabilities
            ' Blocks until the capabilities reply arrives and deserializes it as
            ' RallarexPhoneCapabilities.
            Dim results() As Object = Me.Invoke("getPhoneCapabilities", New Object() {sessionId})
            Return CType(results(0),RallarexPhoneCapabilities)
        End Function
        
        Public Function BegingetPhoneCapabilities(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the capabilities request without blocking; pass the returned IAsyncResult to
            ' EndgetPhoneCapabilities.
            Return Me.BeginInvoke("getPhoneCapabilities", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndgetPhoneCapabilities(ByVal asyncResult As System.IAsyncResult) As RallarexPhoneCapabilities
            ' Rethrows any failure from the request started by BegingetPhoneCapabilities.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexPhoneCapabilities)
        End Function
        
        Public Overloads Sub getPhoneCapabilitiesAsync(ByVal sessionId As String)
            ' Goes through the two-argument overload with Nothing as userState.
            Me.getPhoneCapabilitiesAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub getPhoneCapabilitiesAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Lazily creates the delegate shared by all getPhoneCapabilitiesAsync calls.
            If (Me.getPhoneCapabilitiesOperationCompleted Is Nothing) Then
                Me.getPhoneCapabilitiesOperationCompleted = AddressOf Me.OngetPhoneCapabilitiesOperationCompleted
            End If
            ' Completion is raised through getPhoneCapabilitiesCompleted.
            Me.InvokeAsync("getPhoneCapabilities", New Object() {sessionId}, Me.getPhoneCapabilitiesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPhoneCapabilitiesOperationCompleted(ByVal arg As Object)
            ' Nothing is delivered unless a handler is attached to getPhoneCapabilitiesCompleted.
            If (Not (Me.getPhoneCapabilitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPhoneCapabilitiesCompleted(Me, New getPhoneCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as getPhoneCapabilities but returns RallarexTelephonyCapabilities. The method
        ''' name string in each Invoke, BeginInvoke and InvokeAsync call must be changed together
        ''' with the attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getTelephonyCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getTelephonyCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexTelephonyCapabilities
            ' Blocks like the other synchronous calls and throws on a SOAP fault.
            Dim results() As Object = Me.Invoke("getTelephonyCapabilities", New Object() {sessionId})
            Return CType(results(0),RallarexTelephonyCapabilities)
        End Function
        
        Public Function BegingetTelephonyCapabilities(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of the pair; the asyncState given here comes back in
            ' IAsyncResult.AsyncState.
            Return Me.BeginInvoke("getTelephonyCapabilities", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndgetTelephonyCapabilities(ByVal asyncResult As System.IAsyncResult) As RallarexTelephonyCapabilities
            ' Waits for and rethrows failures from the call started by
            ' BegingetTelephonyCapabilities.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexTelephonyCapabilities)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the two-argument getTelephonyCapabilitiesAsync overload,
        ''' where completion is handled.
        ''' </summary>
        Public Overloads Sub getTelephonyCapabilitiesAsync(ByVal sessionId As String)
            Me.getTelephonyCapabilitiesAsync(sessionId, Nothing)
        End Sub
        
    End Class
    
End Namespace
