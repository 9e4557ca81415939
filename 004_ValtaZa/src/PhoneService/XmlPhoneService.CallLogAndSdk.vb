' Client-side SOAP RPC calls to a phone service: password change, nomad login and logout, call-log
' reading, counting, changing, deleting and notifying, and SDK reading, creation, change and
' deletion. Each operation is reached in three ways, and all of them go through the base
' SoapHttpClientProtocol: a blocking method built on Invoke, a Begin/End pair built on BeginInvoke
' and EndInvoke, and an Async overload pair built on InvokeAsync. For the Async pair, a private
' completion routine raises a matching Completed event. Each operation has its own completion
' delegate field, which is created on first use and then reused by every later Async call on the
' same instance. Every result path takes element 0 of the returned object array and casts it to
' the operation's result type: either RallarexStatus or a query-specific result. Option Strict Off
' allows late binding, yet every conversion shown here is an explicit CType.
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
        Public Overloads Sub getTelephonyCapabilitiesAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The completion delegate is built once per instance and then reused, so every
            ' getTelephonyCapabilitiesAsync call shares one routine instead of allocating a new
            ' delegate each time.
            If (Me.getTelephonyCapabilitiesOperationCompleted Is Nothing) Then
                Me.getTelephonyCapabilitiesOperationCompleted = AddressOf Me.OngetTelephonyCapabilitiesOperationCompleted
            End If
            ' InvokeAsync returns at once, and the reply is delivered later to
            ' OngetTelephonyCapabilitiesOperationCompleted. The userState given here comes back
            ' unchanged in the event args. It is also the key CancelAsync uses to cancel this
            ' particular call, so concurrent calls are told apart only if their userState objects
            ' differ.
            Me.InvokeAsync("getTelephonyCapabilities", New Object() {sessionId}, Me.getTelephonyCapabilitiesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous getTelephonyCapabilities call ends, on the synchronization
        ''' context captured when InvokeAsync was called. Handlers for a call started on a UI thread
        ''' therefore run back on that thread.
        ''' </summary>
        Private Sub OngetTelephonyCapabilitiesOperationCompleted(ByVal arg As Object)
            ' getTelephonyCapabilitiesCompletedEvent is the hidden backing field VB creates for
            ' the event. When nobody has subscribed it is Nothing, and the outcome, including any
            ' error, is not reported anywhere.
            If (Not (Me.getTelephonyCapabilitiesCompletedEvent) Is Nothing) Then
                ' The base class hands this callback an InvokeCompletedEventArgs boxed as Object,
                ' so the cast recovers the results, error, cancel flag and user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the deserialised reply array, with element 0 as the return value.
                ' Error and Cancelled travel with it so a handler can check them before reading
                ' the result.
                RaiseEvent getTelephonyCapabilitiesCompleted(Me, New getTelephonyCapabilitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("changePassword", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function changePassword(ByVal invoke As ChangePassword) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' Invoke blocks until the HTTP response arrives. A SOAP fault surfaces as a
            ' SoapException and a transport failure as a WebException, both thrown to the caller.
            ' The string "changePassword" must match this method's own name, because the base
            ' class looks up the RPC metadata from the attribute above by that name.
            Dim results() As Object = Me.Invoke("changePassword", New Object() {invoke})
            ' Element 0 holds the return value, the element the attribute maps to "status". The
            ' cast succeeds only if the response deserialised to RallarexStatus.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginchangePassword(ByVal invoke As ChangePassword, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the call without blocking. The returned IAsyncResult must later be passed to
            ' EndchangePassword, which is where the RallarexStatus and any exception are
            ' collected.
            Return Me.BeginInvoke("changePassword", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndchangePassword(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke waits if the call started by BeginchangePassword has not finished yet, and
            ' rethrows any fault or transport error raised while it ran.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' If the deserialised value is Nothing, CType passes on Nothing (or the default for a
            ' value type) rather than failing, so the caller may receive an empty status.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub changePasswordAsync(ByVal invoke As ChangePassword)
            ' Passing Nothing as user state means the completion event cannot tell this call apart
            ' from other changePasswordAsync calls started the same way.
            Me.changePasswordAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub changePasswordAsync(ByVal invoke As ChangePassword, ByVal userState As Object)
            ' The check and the assignment are not synchronised. If two threads race here, both
            ' assign an equivalent delegate to the same routine, so the outcome is unchanged.
            If (Me.changePasswordOperationCompleted Is Nothing) Then
                Me.changePasswordOperationCompleted = AddressOf Me.OnchangePasswordOperationCompleted
            End If
            ' The ChangePassword object is the sole element of the parameter array, matching the
            ' single parameter of changePassword above. Adding a parameter there means changing
            ' every Invoke, BeginInvoke and InvokeAsync array for this operation in step.
            Me.InvokeAsync("changePassword", New Object() {invoke}, Me.changePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnchangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.changePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' changePasswordCompletedEventArgs receives the raw object array, so its element 0
                ' is the same reply value the blocking changePassword would return.
                RaiseEvent changePasswordCompleted(Me, New changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("nomadLogin", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function nomadLogin(ByVal invoke As NomadLogin) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' nomadLogin has the same shape as changePassword: the NomadLogin object is the only
            ' request parameter, and element 0 of the reply is cast to RallarexStatus.
            Dim results() As Object = Me.Invoke("nomadLogin", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginnomadLogin(ByVal invoke As NomadLogin, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Completes through EndnomadLogin, which returns the RallarexStatus or rethrows the error
            ' raised during the call.
            Return Me.BeginInvoke("nomadLogin", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndnomadLogin(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke returns the same one-element result array that Invoke returns in
            ' nomadLogin, so element 0 is cast the same way.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub nomadLoginAsync(ByVal invoke As NomadLogin)
            Me.nomadLoginAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub nomadLoginAsync(ByVal invoke As NomadLogin, ByVal userState As Object)
            If (Me.nomadLoginOperationCompleted Is Nothing) Then
                Me.nomadLoginOperationCompleted = AddressOf Me.OnnomadLoginOperationCompleted
            End If
            ' This only queues the request. The outcome reaches callers solely through the
            ' nomadLoginCompleted event, never through a return value.
            Me.InvokeAsync("nomadLogin", New Object() {invoke}, Me.nomadLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnnomadLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.nomadLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent nomadLoginCompleted(Me, New nomadLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("nomadLogout", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function nomadLogout(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' nomadLogout sends the bare session id string as its only RPC parameter, unlike
            ' nomadLogin, which sends a NomadLogin object.
            Dim results() As Object = Me.Invoke("nomadLogout", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginnomadLogout(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The session id is placed in the parameter array at this point; since strings are
            ' immutable and passed ByVal, later changes to the caller's variable do not affect
            ' this request.
            Return Me.BeginInvoke("nomadLogout", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndnomadLogout(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub nomadLogoutAsync(ByVal sessionId As String)
            Me.nomadLogoutAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub nomadLogoutAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.nomadLogoutOperationCompleted Is Nothing) Then
                Me.nomadLogoutOperationCompleted = AddressOf Me.OnnomadLogoutOperationCompleted
            End If
            Me.InvokeAsync("nomadLogout", New Object() {sessionId}, Me.nomadLogoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnnomadLogoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.nomadLogoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent nomadLogoutCompleted(Me, New nomadLogoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCallLog", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getCallLog(ByVal invoke As GetCallLogInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> CallLogResult
            ' getCallLog is a query whose reply element the return attribute names "result" rather
            ' than "status". The GetCallLogInvoke object is its only request parameter.
            Dim results() As Object = Me.Invoke("getCallLog", New Object() {invoke})
            ' Element 0 is the only element here because the method has no ByRef parameters. ByRef
            ' parameters would add their out values to the array after the return value.
            Return CType(results(0),CallLogResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetCallLog(ByVal invoke As GetCallLogInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCallLog", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetCallLog(ByVal asyncResult As System.IAsyncResult) As CallLogResult
            ' Returns the same CallLogResult that getCallLog would have returned synchronously,
            ' after waiting if the reply is still pending.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CallLogResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCallLogAsync(ByVal invoke As GetCallLogInvoke)
            Me.getCallLogAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCallLogAsync(ByVal invoke As GetCallLogInvoke, ByVal userState As Object)
            If (Me.getCallLogOperationCompleted Is Nothing) Then
                Me.getCallLogOperationCompleted = AddressOf Me.OngetCallLogOperationCompleted
            End If
            ' Several getCallLogAsync calls may be in flight at once on one instance. Each reply
            ' arrives through the same shared callback and is matched to its caller only by
            ' userState.
            Me.InvokeAsync("getCallLog", New Object() {invoke}, Me.getCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers of getCallLogCompleted find the CallLogResult inside the event args'
                ' result array, not as a direct argument.
                RaiseEvent getCallLogCompleted(Me, New getCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getNbUnansweredCall", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getNbUnansweredCall(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> NbUCallResult
            ' Example: getNbUnansweredCall(sessionId) sends one RPC parameter, receives a
            ' one-element array holding an NbUCallResult, and returns that element.
            Dim results() As Object = Me.Invoke("getNbUnansweredCall", New Object() {sessionId})
            Return CType(results(0),NbUCallResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetNbUnansweredCall(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getNbUnansweredCall", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetNbUnansweredCall(ByVal asyncResult As System.IAsyncResult) As NbUCallResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),NbUCallResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getNbUnansweredCallAsync(ByVal sessionId As String)
            Me.getNbUnansweredCallAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getNbUnansweredCallAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getNbUnansweredCallOperationCompleted Is Nothing) Then
                Me.getNbUnansweredCallOperationCompleted = AddressOf Me.OngetNbUnansweredCallOperationCompleted
            End If
            ' Every getNbUnansweredCallAsync call on this instance shares one completion delegate
            ' field. Each other operation has its own field and routine.
            Me.InvokeAsync("getNbUnansweredCall", New Object() {sessionId}, Me.getNbUnansweredCallOperationCompleted, userState)
        End Sub
        
        Private Sub OngetNbUnansweredCallOperationCompleted(ByVal arg As Object)
            ' Because the event is raised only when subscribers exist, a
            ' getNbUnansweredCallCompleted handler must be attached before
            ' getNbUnansweredCallAsync is called, or the count is never delivered.
            If (Not (Me.getNbUnansweredCallCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNbUnansweredCallCompleted(Me, New getNbUnansweredCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("modifyCallLog", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function modifyCallLog(ByVal invoke As ModifyCallLog) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' modifyCallLog returns only a RallarexStatus, not an updated log, so the new contents
            ' can be read back only with a separate getCallLog call.
            Dim results() As Object = Me.Invoke("modifyCallLog", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginmodifyCallLog(ByVal invoke As ModifyCallLog, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("modifyCallLog", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndmodifyCallLog(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' No changed log comes back on the Begin/End path either; only the status element is
            ' read from the reply array.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub modifyCallLogAsync(ByVal invoke As ModifyCallLog)
            Me.modifyCallLogAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub modifyCallLogAsync(ByVal invoke As ModifyCallLog, ByVal userState As Object)
            If (Me.modifyCallLogOperationCompleted Is Nothing) Then
                Me.modifyCallLogOperationCompleted = AddressOf Me.OnmodifyCallLogOperationCompleted
            End If
            Me.InvokeAsync("modifyCallLog", New Object() {invoke}, Me.modifyCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnmodifyCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.modifyCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent modifyCallLogCompleted(Me, New modifyCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteCallLog", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function deleteCallLog(ByVal invoke As DeleteCallLog) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' deleteCallLog takes a DeleteCallLog object, while deleteAllCallLog below takes only
            ' a session id; both return just a RallarexStatus.
            Dim results() As Object = Me.Invoke("deleteCallLog", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegindeleteCallLog(ByVal invoke As DeleteCallLog, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deleteCallLog", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EnddeleteCallLog(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteCallLogAsync(ByVal invoke As DeleteCallLog)
            ' Forwards to the two-argument overload with Nothing as user state, as every
            ' single-argument Async overload here does.
            Me.deleteCallLogAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteCallLogAsync(ByVal invoke As DeleteCallLog, ByVal userState As Object)
            If (Me.deleteCallLogOperationCompleted Is Nothing) Then
                Me.deleteCallLogOperationCompleted = AddressOf Me.OndeleteCallLogOperationCompleted
            End If
            Me.InvokeAsync("deleteCallLog", New Object() {invoke}, Me.deleteCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteCallLogCompleted(Me, New deleteCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteAllCallLog", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function deleteAllCallLog(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The only parameter is the session id. The string "deleteAllCallLog" must stay
            ' identical to the method name and to the attribute's first argument, because it
            ' selects the operation.
            Dim results() As Object = Me.Invoke("deleteAllCallLog", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegindeleteAllCallLog(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deleteAllCallLog", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EnddeleteAllCallLog(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteAllCallLogAsync(ByVal sessionId As String)
            Me.deleteAllCallLogAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteAllCallLogAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.deleteAllCallLogOperationCompleted Is Nothing) Then
                Me.deleteAllCallLogOperationCompleted = AddressOf Me.OndeleteAllCallLogOperationCompleted
            End If
            Me.InvokeAsync("deleteAllCallLog", New Object() {sessionId}, Me.deleteAllCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteAllCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteAllCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteAllCallLogCompleted(Me, New deleteAllCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("notifyCallLog", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function notifyCallLog(ByVal invoke As NotifyCallLog) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' notifyCallLog returns only an RallarexStatus, so any call-log data goes out in the
            ' NotifyCallLog argument.
            Dim results() As Object = Me.Invoke("notifyCallLog", New Object() {invoke})
            ' The status reply is cast as in the other operations that return RallarexStatus;
            ' there is no data element to read back.
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginnotifyCallLog(ByVal invoke As NotifyCallLog, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("notifyCallLog", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndnotifyCallLog(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub notifyCallLogAsync(ByVal invoke As NotifyCallLog)
            Me.notifyCallLogAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub notifyCallLogAsync(ByVal invoke As NotifyCallLog, ByVal userState As Object)
            If (Me.notifyCallLogOperationCompleted Is Nothing) Then
                Me.notifyCallLogOperationCompleted = AddressOf Me.OnnotifyCallLogOperationCompleted
            End If
            ' A failure of notifyCallLog is not thrown to the caller of this method; it arrives as
            ' the Error in the notifyCallLogCompleted event args.
            Me.InvokeAsync("notifyCallLog", New Object() {invoke}, Me.notifyCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnnotifyCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.notifyCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent notifyCallLogCompleted(Me, New notifyCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getSDK", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function getSDK(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> SDKResult
            ' getSDK sends only the session id and returns an SDKResult, whereas createSDK,
            ' modifySDK and deleteSDK each send an object and return only a RallarexStatus.
            Dim results() As Object = Me.Invoke("getSDK", New Object() {sessionId})
            Return CType(results(0),SDKResult)
        End Function
        
        '''<remarks/>
        Public Function BegingetSDK(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' asyncState comes back through IAsyncResult.AsyncState, which a callback can use to
            ' find its caller's context before calling EndgetSDK.
            Return Me.BeginInvoke("getSDK", New Object() {sessionId}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndgetSDK(ByVal asyncResult As System.IAsyncResult) As SDKResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SDKResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSDKAsync(ByVal sessionId As String)
            Me.getSDKAsync(sessionId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSDKAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getSDKOperationCompleted Is Nothing) Then
                Me.getSDKOperationCompleted = AddressOf Me.OngetSDKOperationCompleted
            End If
            Me.InvokeAsync("getSDK", New Object() {sessionId}, Me.getSDKOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSDKOperationCompleted(ByVal arg As Object)
            ' As in the other completion routines, a Nothing event field skips both the cast and
            ' the allocation of the event args.
            If (Not (Me.getSDKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSDKCompleted(Me, New getSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("createSDK", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function createSDK(ByVal invoke As CreateSDK) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' createSDK sends a CreateSDK object and reports success or failure only through the
            ' returned RallarexStatus.
            Dim results() As Object = Me.Invoke("createSDK", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegincreateSDK(ByVal invoke As CreateSDK, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("createSDK", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndcreateSDK(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' A SOAP fault from a createSDK call started by BegincreateSDK surfaces here as an
            ' exception, not as a status value.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub createSDKAsync(ByVal invoke As CreateSDK)
            Me.createSDKAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub createSDKAsync(ByVal invoke As CreateSDK, ByVal userState As Object)
            If (Me.createSDKOperationCompleted Is Nothing) Then
                Me.createSDKOperationCompleted = AddressOf Me.OncreateSDKOperationCompleted
            End If
            ' This method returns before the service has handled the request; only the
            ' createSDKCompleted event reports the RallarexStatus.
            Me.InvokeAsync("createSDK", New Object() {invoke}, Me.createSDKOperationCompleted, userState)
        End Sub
        
        Private Sub OncreateSDKOperationCompleted(ByVal arg As Object)
            If (Not (Me.createSDKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent createSDKCompleted(Me, New createSDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("modifySDK", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function modifySDK(ByVal invoke As SetSDK) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' The argument type is SetSDK while the RPC name is modifySDK. In RPC style, the
            ' request part takes its element name from the parameter name invoke, not from the
            ' type, so renaming that parameter changes what is sent.
            Dim results() As Object = Me.Invoke("modifySDK", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginmodifySDK(ByVal invoke As SetSDK, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("modifySDK", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndmodifySDK(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub modifySDKAsync(ByVal invoke As SetSDK)
            Me.modifySDKAsync(invoke, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub modifySDKAsync(ByVal invoke As SetSDK, ByVal userState As Object)
            If (Me.modifySDKOperationCompleted Is Nothing) Then
                Me.modifySDKOperationCompleted = AddressOf Me.OnmodifySDKOperationCompleted
            End If
            ' modifySDKAsync and the blocking modifySDK call the same remote operation with the
            ' same single argument; only the way the result is delivered differs.
            Me.InvokeAsync("modifySDK", New Object() {invoke}, Me.modifySDKOperationCompleted, userState)
        End Sub
        
        Private Sub OnmodifySDKOperationCompleted(ByVal arg As Object)
            If (Not (Me.modifySDKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent modifySDKCompleted(Me, New modifySDKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteSDK", RequestNamespace:="http://xmlapi.alcatel.com/phone", ResponseNamespace:="http://xmlapi.alcatel.com/phone")>  _
        Public Function deleteSDK(ByVal invoke As DeleteSDK) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' deleteSDK has the same request and reply shape as createSDK and modifySDK: one
            ' object in, one RallarexStatus out.
            Dim results() As Object = Me.Invoke("deleteSDK", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Function BegindeleteSDK(ByVal invoke As DeleteSDK, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deleteSDK", New Object() {invoke}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EnddeleteSDK(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            ' EndInvoke waits while the reply is pending, so calling EnddeleteSDK straight after
            ' BegindeleteSDK makes the pair behave like the blocking deleteSDK.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteSDKAsync(ByVal invoke As DeleteSDK)
            ' Passes Nothing as user state to the two-argument deleteSDKAsync overload.
            Me.deleteSDKAsync(invoke, Nothing)
        End Sub
        
    End Class
    
End Namespace
