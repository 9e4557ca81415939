Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OxoService
    
    ''' <summary>
    ''' Client proxy for the telephone system's XML administration service. Each operation is
    ''' offered three ways: blocking, Begin/End, and event-based Async with a Completed event. The
    ''' SoapInclude attributes let the serializer write and read ShortOXOUser and RejectedLine where
    ''' a member's declared type is a base type or Object. DebuggerStepThrough makes the debugger
    ''' step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(ShortOXOUser)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(RejectedLine)),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlOxoServiceSoap", [Namespace]:="http://xmlapi.alcatel.com/oxo")>  _
    Public Class XmlOxoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each callback field below pairs one operation with its private On...Completed method.
        ''' Adding a new operation by copying a block needs a new field as well. Reusing another
        ''' operation's field would send the reply to that other operation's Completed event and
        ''' typed args.
        ''' </summary>
        Private getOXOGlobalPropertiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setOXOGlobalPropertiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOXOTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setOXOTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Profile and state operations keep separate fields for get and set. A pending get and a
        ''' pending set of the same data therefore each raise only their own event when they finish.
        ''' </summary>
        Private getOXOUserProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setOXOUserProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FreeLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLicenseInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Operations that return a plain value, such as the version string, use the same kind of
        ''' field. The callback type does not depend on what the operation returns.
        ''' </summary>
        Private getAPIVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getNetworkGlobalPropertiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setNetworkGlobalPropertiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addNodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setNodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteNodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOXOUserStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setOXOUserStateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The FromApp operations have fields of their own, apart from their session-based
        ''' counterparts. A FromApp reply never raises the session-based Completed event, even where
        ''' both return the same result type.
        ''' </summary>
        Private getNetworkGlobalPropertiesFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOXOGlobalPropertiesFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getAPIVersionFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOXOUserProfileFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOXOUserStateFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field serves the only operation in the class that returns no value. Its callback
        ''' still runs, so listeners still learn of errors and cancellation.
        ''' </summary>
        Private dummyOperationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is False only while default credentials were switched on by the constructor for a
        ''' local address. Every other path sets it True, and nothing in this class sets it back to
        ''' False afterwards.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Endpoint and credential defaults are settled here once. Every later Url assignment made
        ''' through this class passes the shadowed setter, which may take the credential default
        ''' back.
        ''' </summary>
        Public Sub New()
            ' The base constructor sets no address, and IsLocalFileSystemWebService reports that
            ' as not local. So the Url assignment on the next line finds no local old address and
            ' cannot switch credentials off.
            MyBase.New
            ' This assignment runs through the shadowed Url setter, not the base one.
            Me.Url = "http://localhost:8080/services/XmlOxo"
            ' Default credentials go on only for a local address. The flag stays False, so the Url
            ' setter may later undo this if the address moves to a remote host.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, which
                ' also sets the explicit flag to True. That is why the next line has to come after
                ' it.
                Me.UseDefaultCredentials = true
                ' Swapping this line with the one above would leave the flag True. The Url setter
                ' would then keep default credentials on even after the proxy is pointed at a
                ' remote host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address, the setting is treated as if a caller had already
                ' chosen it. That stops the Url setter from ever changing credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only when the object is reached through this class. Code
        ''' holding a reference typed as the base protocol class sets the base Url directly and
        ''' skips the credential handling.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Only assignments carry credential logic. Reads return the base address whether
                ' they go through this class or through a base-class reference.
                Return MyBase.Url
            End Get
            Set
                ' This tests the old Url, so it must run before the assignment below. Moving the
                ' assignment above it would compare the new value with itself. Default credentials
                ' are cleared only when all three tests hold: the old address was local, default
                ' credentials were switched on by the constructor and not by a caller, and the new
                ' address is not local. For example, replacing a localhost address on port 8080
                ' with a remote host turns default credentials off. A caller who set
                ' UseDefaultCredentials themselves keeps that choice.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Assigning the base property directly skips the shadowed setter, so the flag
                    ' stays False and this automatic change is not taken for a caller's choice.
                    ' For example, after construction, assigning a localhost address on port 9090
                    ' fails the third test and leaves default credentials on. Assigning a
                    ' localhost address on port 80 passes the third test, because 80 is below
                    ' 1024, and turns them off.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The flag is not reset here. If Url later points back at a local address, default
                ' credentials stay off until a caller sets them again.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows applies here too. Setting the value through a base-class reference does not mark
        ''' it as explicitly chosen.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' The getter reports the base value, so it shows automatic changes made by the Url
                ' setter as well as values a caller assigned.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any explicit assignment, even of the current value, marks the setting as the
                ' caller's choice. After that, later Url changes never clear it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic gives this event a hidden field named getOXOGlobalPropertiesCompletedEvent,
        ''' which OngetOXOGlobalPropertiesOperationCompleted tests. Handlers attached here hear only
        ''' replies to calls started by getOXOGlobalPropertiesAsync. Begin calls and blocking calls
        ''' never raise it.
        ''' </summary>
        Public Event getOXOGlobalPropertiesCompleted As getOXOGlobalPropertiesCompletedEventHandler
        
        Public Event setOXOGlobalPropertiesCompleted As setOXOGlobalPropertiesCompletedEventHandler
        
        ''' <summary>
        ''' The args built for this event carry the results, Error, Cancelled and userState only.
        ''' The Date that was sent is not returned unless the caller passes it as userState.
        ''' </summary>
        Public Event getOXOTimeCompleted As getOXOTimeCompletedEventHandler
        
        Public Event setOXOTimeCompleted As setOXOTimeCompletedEventHandler
        
        Public Event getOXOUserProfileCompleted As getOXOUserProfileCompletedEventHandler
        
        Public Event setOXOUserProfileCompleted As setOXOUserProfileCompletedEventHandler
        
        ''' <summary>
        ''' The three license events are separate, so code that starts GetLicense, FreeLicense and
        ''' GetLicenseInfo asynchronously must attach a handler to each event it needs.
        ''' </summary>
        Public Event GetLicenseCompleted As GetLicenseCompletedEventHandler
        
        Public Event FreeLicenseCompleted As FreeLicenseCompletedEventHandler
        
        Public Event GetLicenseInfoCompleted As GetLicenseInfoCompletedEventHandler
        
        ''' <summary>
        ''' getAPIVersionCompleted and getAPIVersionFromAppCompleted are distinct events. A handler
        ''' attached to one is not called for the other's replies.
        ''' </summary>
        Public Event getAPIVersionCompleted As getAPIVersionCompletedEventHandler
        
        Public Event getNetworkGlobalPropertiesCompleted As getNetworkGlobalPropertiesCompletedEventHandler
        
        Public Event setNetworkGlobalPropertiesCompleted As setNetworkGlobalPropertiesCompletedEventHandler
        
        Public Event addNodeCompleted As addNodeCompletedEventHandler
        
        Public Event setNodeCompleted As setNodeCompletedEventHandler
        
        Public Event deleteNodeCompleted As deleteNodeCompletedEventHandler
        
        Public Event getOXOUserStateCompleted As getOXOUserStateCompletedEventHandler
        
        Public Event setOXOUserStateCompleted As setOXOUserStateCompletedEventHandler
        
        ''' <summary>
        ''' FromApp events are kept apart from the session-based ones. Code that uses both kinds of
        ''' call must attach handlers to both sets of events.
        ''' </summary>
        Public Event getNetworkGlobalPropertiesFromAppCompleted As getNetworkGlobalPropertiesFromAppCompletedEventHandler
        
        Public Event getOXOGlobalPropertiesFromAppCompleted As getOXOGlobalPropertiesFromAppCompletedEventHandler
        
        Public Event getAPIVersionFromAppCompleted As getAPIVersionFromAppCompletedEventHandler
        
        Public Event getOXOUserProfileFromAppCompleted As getOXOUserProfileFromAppCompletedEventHandler
        
        Public Event getOXOUserStateFromAppCompleted As getOXOUserStateFromAppCompletedEventHandler
        
        ''' <summary>
        ''' When this event fires, its args carry only Error, Cancelled and UserState, because
        ''' dummyOperation returns nothing.
        ''' </summary>
        Public Event dummyOperationCompleted As dummyOperationCompletedEventHandler
        
        ''' <summary>
        ''' The first attribute argument is sent as the SOAPAction HTTP header. The request and
        ''' response namespaces must match what the server uses, or the call and its reply are not
        ''' recognised. The return value is read from a response element named "result".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOGlobalProperties(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> OXOGlobalPropertiesResult
            ' Invoke finds the call's SOAP metadata by this name string. It must equal the name of
            ' the method carrying the SoapRpcMethodAttribute, so renaming one without the other
            ' fails at run time. The object array is sent in parameter order. A SOAP fault
            ' surfaces as SoapException and a transport failure as WebException. Index 0 holds the
            ' single return value.
            Dim results() As Object = Me.Invoke("getOXOGlobalProperties", New Object() {sessionId})
            ' A nil result element yields Nothing here instead of an error, so callers should
            ' check it before use. An object of any other type makes this CType throw
            ' InvalidCastException.
            Return CType(results(0),OXOGlobalPropertiesResult)
        End Function
        
        ''' <summary>
        ''' The Begin/End pair does not go through the synchronization context. The callback runs on
        ''' whatever thread completes the request, so UI code must marshal back itself.
        ''' </summary>
        Public Function BegingetOXOGlobalProperties(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' callback may be Nothing. The caller then waits on or polls the returned
            ' IAsyncResult, and must still call EndgetOXOGlobalProperties to get the value or the
            ' error. asyncState comes back unchanged as that IAsyncResult's AsyncState.
            Return Me.BeginInvoke("getOXOGlobalProperties", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOGlobalProperties(ByVal asyncResult As System.IAsyncResult) As OXOGlobalPropertiesResult
            ' EndInvoke waits if the call has not finished yet. It rethrows any fault or transport
            ' error the call produced. It must receive the IAsyncResult returned by the matching
            ' Begin method.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' When EndInvoke rethrows an error, execution never reaches this cast. A value
            ' returned here therefore always comes from a reply that was read.
            Return CType(results(0),OXOGlobalPropertiesResult)
        End Function
        
        Public Overloads Sub getOXOGlobalPropertiesAsync(ByVal sessionId As String)
            ' This sends Nothing as userState. Callers that need to tell overlapping calls apart,
            ' or cancel one, must use the two-argument overload.
            Me.getOXOGlobalPropertiesAsync(sessionId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Every Async call for this operation ends in this overload. Only this overload touches
        ''' the callback field and calls InvokeAsync.
        ''' </summary>
        Public Overloads Sub getOXOGlobalPropertiesAsync(ByVal sessionId As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and reused for
            ' every later call of this operation.
            If (Me.getOXOGlobalPropertiesOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so replies are raised as events of the proxy
                ' that started the call, with Me as the sender.
                Me.getOXOGlobalPropertiesOperationCompleted = AddressOf Me.OngetOXOGlobalPropertiesOperationCompleted
            End If
            ' InvokeAsync returns at once. Completion is posted to the synchronization context
            ' that was current when this line ran, so a call started on a Windows Forms UI thread
            ' raises its event on that thread. userState comes back in the event args and is what
            ' CancelAsync matches on. Pass a distinct object per call to tell overlapping calls
            ' apart or to cancel one of them.
            Me.InvokeAsync("getOXOGlobalProperties", New Object() {sessionId}, Me.getOXOGlobalPropertiesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once for each completed asynchronous call, on the thread chosen by the
        ''' synchronization context that was captured. Where no context is installed, as in a
        ''' console program, that is a thread-pool thread.
        ''' </summary>
        Private Sub OngetOXOGlobalPropertiesOperationCompleted(ByVal arg As Object)
            ' With no subscriber the outcome is dropped, including any error, so a failed call
            ' goes unnoticed. Attach the handler before starting the call.
            If (Not (Me.getOXOGlobalPropertiesCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs. The parameter is
                ' typed Object only because SendOrPostCallback requires it, so this cast holds for
                ' every reply routed here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and the caller's userState are passed through
                ' unchanged. The typed args class wraps the raw result array.
                RaiseEvent getOXOGlobalPropertiesCompleted(Me, New getOXOGlobalPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply for this call is read from an element named "status", not "result". The name
        ''' must match the server's response, whatever the return type is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function setOXOGlobalProperties(ByVal invoke As OXOGlobalPropertiesInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            ' In RPC style the request body is an element named after the operation. It holds one
            ' encoded child for each parameter, named after that parameter, so renaming invoke
            ' changes what the server receives. No check is made on the argument here, Nothing
            ' included.
            Dim results() As Object = Me.Invoke("setOXOGlobalProperties", New Object() {invoke})
            ' The status is returned as received. An outcome the server reports only inside the
            ' status, and not as a fault, raises no exception here, so callers must inspect it.
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginsetOXOGlobalProperties(ByVal invoke As OXOGlobalPropertiesInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array is built separately in the blocking, Begin and Async methods. All
            ' three must list the same values in the same order, or the three paths send different
            ' requests.
            Return Me.BeginInvoke("setOXOGlobalProperties", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsetOXOGlobalProperties(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' EndInvoke has already turned the reply into objects. This cast only narrows index 0
            ' to the declared status type.
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub setOXOGlobalPropertiesAsync(ByVal invoke As OXOGlobalPropertiesInvoke)
            ' Both overloads reach the same InvokeAsync call and share one completion delegate.
            ' Replies to calls from either overload therefore raise
            ' setOXOGlobalPropertiesCompleted.
            Me.setOXOGlobalPropertiesAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub setOXOGlobalPropertiesAsync(ByVal invoke As OXOGlobalPropertiesInvoke, ByVal userState As Object)
            If (Me.setOXOGlobalPropertiesOperationCompleted Is Nothing) Then
                Me.setOXOGlobalPropertiesOperationCompleted = AddressOf Me.OnsetOXOGlobalPropertiesOperationCompleted
            End If
            ' Errors from sending this request or reading its reply are not thrown here. They
            ' reach the handler through the event args' Error once the call ends.
            Me.InvokeAsync("setOXOGlobalProperties", New Object() {invoke}, Me.setOXOGlobalPropertiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetOXOGlobalPropertiesOperationCompleted(ByVal arg As Object)
            ' In Visual Basic, Not binds more loosely than Is, so this tests that the hidden event
            ' field is set. RaiseEvent would already skip an event with no handlers; this test
            ' also saves the cast and the args object when nobody is listening.
            If (Not (Me.setOXOGlobalPropertiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on as received. Handlers should test both before
                ' reading the returned status.
                RaiseEvent setOXOGlobalPropertiesCompleted(Me, New setOXOGlobalPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes a Date instead of a session id. The value is serialized as a SOAP dateTime.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOTime(ByVal remoteTime As Date) As <System.Xml.Serialization.SoapElementAttribute("result")> OXOTimeResult
            ' Date is a value type, so remoteTime cannot be Nothing. Passing Nothing from Visual
            ' Basic sends Date's default value, which is its minimum.
            Dim results() As Object = Me.Invoke("getOXOTime", New Object() {remoteTime})
            ' The reply is returned as it arrives. Nothing here compares it with remoteTime or
            ' adjusts it for time zones.
            Return CType(results(0),OXOTimeResult)
        End Function
        
        Public Function BegingetOXOTime(ByVal remoteTime As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' remoteTime is boxed into the array when the call begins. Later changes to the
            ' caller's variable therefore do not reach the pending request.
            Return Me.BeginInvoke("getOXOTime", New Object() {remoteTime}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOTime(ByVal asyncResult As System.IAsyncResult) As OXOTimeResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' EndInvoke reads the reply according to the operation recorded when the call began.
            ' An IAsyncResult from another operation gives a reply of that other operation, and
            ' this cast fails unless the types happen to match.
            Return CType(results(0),OXOTimeResult)
        End Function
        
        Public Overloads Sub getOXOTimeAsync(ByVal remoteTime As Date)
            Me.getOXOTimeAsync(remoteTime, Nothing)
        End Sub
        
        Public Overloads Sub getOXOTimeAsync(ByVal remoteTime As Date, ByVal userState As Object)
            If (Me.getOXOTimeOperationCompleted Is Nothing) Then
                Me.getOXOTimeOperationCompleted = AddressOf Me.OngetOXOTimeOperationCompleted
            End If
            Me.InvokeAsync("getOXOTime", New Object() {remoteTime}, Me.getOXOTimeOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOXOTimeOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOXOTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOXOTimeCompleted(Me, New getOXOTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This returns the same status type as setOXOGlobalProperties, but under a "result"
        ''' element. Element names follow the server's replies, not the .NET type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function setOXOTime(ByVal invoke As setOXOTimeInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Dim results() As Object = Me.Invoke("setOXOTime", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginsetOXOTime(ByVal invoke As setOXOTimeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setOXOTime", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsetOXOTime(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub setOXOTimeAsync(ByVal invoke As setOXOTimeInvoke)
            Me.setOXOTimeAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub setOXOTimeAsync(ByVal invoke As setOXOTimeInvoke, ByVal userState As Object)
            If (Me.setOXOTimeOperationCompleted Is Nothing) Then
                Me.setOXOTimeOperationCompleted = AddressOf Me.OnsetOXOTimeOperationCompleted
            End If
            Me.InvokeAsync("setOXOTime", New Object() {invoke}, Me.setOXOTimeOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetOXOTimeOperationCompleted(ByVal arg As Object)
            If (Not (Me.setOXOTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setOXOTimeCompleted(Me, New setOXOTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This call sends SOAPAction "privateOxo", as most operations do. In this class only
        ''' GetLicense, FreeLicense and GetLicenseInfo give a different value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOUserProfile(ByVal invoke As getOXOuserProfileInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> OXOuserProfileResult
            ' The input type is spelled getOXOuserProfileInvoke with a lower-case u, while this
            ' string has an upper-case U. The string must match the method name, not the type
            ' name.
            Dim results() As Object = Me.Invoke("getOXOUserProfile", New Object() {invoke})
            Return CType(results(0),OXOuserProfileResult)
        End Function
        
        ''' <summary>
        ''' The Begin method starts the request and returns without waiting for the reply. The
        ''' returned IAsyncResult is the only handle on the pending call.
        ''' </summary>
        Public Function BegingetOXOUserProfile(ByVal invoke As getOXOuserProfileInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getOXOUserProfile", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOUserProfile(ByVal asyncResult As System.IAsyncResult) As OXOuserProfileResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),OXOuserProfileResult)
        End Function
        
        Public Overloads Sub getOXOUserProfileAsync(ByVal invoke As getOXOuserProfileInvoke)
            Me.getOXOUserProfileAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub getOXOUserProfileAsync(ByVal invoke As getOXOuserProfileInvoke, ByVal userState As Object)
            If (Me.getOXOUserProfileOperationCompleted Is Nothing) Then
                Me.getOXOUserProfileOperationCompleted = AddressOf Me.OngetOXOUserProfileOperationCompleted
            End If
            Me.InvokeAsync("getOXOUserProfile", New Object() {invoke}, Me.getOXOUserProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOXOUserProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOXOUserProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOXOUserProfileCompleted(Me, New getOXOUserProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is read from a "status" element into AdminStatus, which differs from the
        ''' RallarexStatus returned by the other set calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function setOXOUserProfile(ByVal invoke As setOXOUserProfileInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> AdminStatus
            ' setOXOUserProfileInvoke goes out as a single parameter named invoke, like the other
            ' set calls. Everything the server receives for this call comes from that one object.
            Dim results() As Object = Me.Invoke("setOXOUserProfile", New Object() {invoke})
            ' The result is AdminStatus, not RallarexStatus. Code that checks the outcome of
            ' several set calls in one place needs a separate branch for this one.
            Return CType(results(0),AdminStatus)
        End Function
        
        Public Function BeginsetOXOUserProfile(ByVal invoke As setOXOUserProfileInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setOXOUserProfile", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsetOXOUserProfile(ByVal asyncResult As System.IAsyncResult) As AdminStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AdminStatus)
        End Function
        
        Public Overloads Sub setOXOUserProfileAsync(ByVal invoke As setOXOUserProfileInvoke)
            Me.setOXOUserProfileAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub setOXOUserProfileAsync(ByVal invoke As setOXOUserProfileInvoke, ByVal userState As Object)
            If (Me.setOXOUserProfileOperationCompleted Is Nothing) Then
                Me.setOXOUserProfileOperationCompleted = AddressOf Me.OnsetOXOUserProfileOperationCompleted
            End If
            Me.InvokeAsync("setOXOUserProfile", New Object() {invoke}, Me.setOXOUserProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetOXOUserProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.setOXOUserProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setOXOUserProfileCompleted(Me, New setOXOUserProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends SOAPAction "GetLicense" rather than "privateOxo". Its request and
        ''' response namespaces are the same as those of the other calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("GetLicense", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function GetLicense(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexGetLicenseResult
            ' The proxy keeps no session or license state between calls. Each call carries its own
            ' session id, so the caller owns that value from one call to the next.
            Dim results() As Object = Me.Invoke("GetLicense", New Object() {sessionId})
            ' RallarexGetLicenseResult is returned by this operation only.
            Return CType(results(0),RallarexGetLicenseResult)
        End Function
        
        Public Function BeginGetLicense(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLicense", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndGetLicense(ByVal asyncResult As System.IAsyncResult) As RallarexGetLicenseResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexGetLicenseResult)
        End Function
        
        Public Overloads Sub GetLicenseAsync(ByVal sessionId As String)
            Me.GetLicenseAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub GetLicenseAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.GetLicenseOperationCompleted Is Nothing) Then
                Me.GetLicenseOperationCompleted = AddressOf Me.OnGetLicenseOperationCompleted
            End If
            ' The session id string is put into the array as it stands. Strings cannot change, so
            ' the request sends the value the caller held at this point.
            Me.InvokeAsync("GetLicense", New Object() {sessionId}, Me.GetLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLicenseCompleted(Me, New GetLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends SOAPAction "FreeLicense".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("FreeLicense", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function FreeLicense(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Dim results() As Object = Me.Invoke("FreeLicense", New Object() {sessionId})
            ' The reply has the same RallarexStatus type as setOXOGlobalProperties, setOXOTime,
            ' setNode, deleteNode and setOXOUserState, so the same outcome checks apply to it.
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginFreeLicense(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("FreeLicense", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndFreeLicense(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub FreeLicenseAsync(ByVal sessionId As String)
            Me.FreeLicenseAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub FreeLicenseAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.FreeLicenseOperationCompleted Is Nothing) Then
                Me.FreeLicenseOperationCompleted = AddressOf Me.OnFreeLicenseOperationCompleted
            End If
            Me.InvokeAsync("FreeLicense", New Object() {sessionId}, Me.FreeLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnFreeLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.FreeLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FreeLicenseCompleted(Me, New FreeLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' licType and licId are UShort, limited to 0 through 65535. Wider values must be converted
        ''' by the caller before the call, and the conversion throws an OverflowException if the
        ''' value is out of range.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("FreeLicense", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function GetLicenseInfo(ByVal sessionId As String, ByVal licType As UShort, ByVal licId As UShort) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexLicenseAppInfo
            ' The session id, licType and licId are sent in this order. The server reads them by
            ' position in the RPC body.
            Dim results() As Object = Me.Invoke("GetLicenseInfo", New Object() {sessionId, licType, licId})
            ' Only index 0 is read, because no parameter here is ByRef. A ByRef parameter would
            ' add its returned value to the array after the return value.
            Return CType(results(0),RallarexLicenseAppInfo)
        End Function
        
        Public Function BeginGetLicenseInfo(ByVal sessionId As String, ByVal licType As UShort, ByVal licId As UShort, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The three values are boxed here in the same order as in the blocking and Async
            ' methods. The serializer follows the declared UShort parameter types, so licType and
            ' licId go out as unsigned shorts.
            Return Me.BeginInvoke("GetLicenseInfo", New Object() {sessionId, licType, licId}, callback, asyncState)
        End Function
        
        Public Function EndGetLicenseInfo(ByVal asyncResult As System.IAsyncResult) As RallarexLicenseAppInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexLicenseAppInfo)
        End Function
        
        Public Overloads Sub GetLicenseInfoAsync(ByVal sessionId As String, ByVal licType As UShort, ByVal licId As UShort)
            Me.GetLicenseInfoAsync(sessionId, licType, licId, Nothing)
        End Sub
        
        Public Overloads Sub GetLicenseInfoAsync(ByVal sessionId As String, ByVal licType As UShort, ByVal licId As UShort, ByVal userState As Object)
            If (Me.GetLicenseInfoOperationCompleted Is Nothing) Then
                Me.GetLicenseInfoOperationCompleted = AddressOf Me.OnGetLicenseInfoOperationCompleted
            End If
            Me.InvokeAsync("GetLicenseInfo", New Object() {sessionId, licType, licId}, Me.GetLicenseInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLicenseInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLicenseInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLicenseInfoCompleted(Me, New GetLicenseInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This get call returns a plain String under "result", not a result object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getAPIVersion(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> String
            Dim results() As Object = Me.Invoke("getAPIVersion", New Object() {sessionId})
            ' CType from Object to String follows Visual Basic's conversion rules. A string passes
            ' through, Nothing stays Nothing, and a boxed number would be turned into its text.
            Return CType(results(0),String)
        End Function
        
        Public Function BegingetAPIVersion(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getAPIVersion", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndgetAPIVersion(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The Begin/End path applies the same String conversion, so a nil reply gives Nothing
            ' here as well.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getAPIVersionAsync(ByVal sessionId As String)
            Me.getAPIVersionAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub getAPIVersionAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getAPIVersionOperationCompleted Is Nothing) Then
                Me.getAPIVersionOperationCompleted = AddressOf Me.OngetAPIVersionOperationCompleted
            End If
            Me.InvokeAsync("getAPIVersion", New Object() {sessionId}, Me.getAPIVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetAPIVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAPIVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getAPIVersionCompleted(Me, New getAPIVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Network properties use different types for get and set, GetNetworkGlobalPropertiesResult
        ''' and SetNetworkGlobalPropertiesResult. The OXO global set, by contrast, returns only a
        ''' RallarexStatus.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getNetworkGlobalProperties(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> GetNetworkGlobalPropertiesResult
            Dim results() As Object = Me.Invoke("getNetworkGlobalProperties", New Object() {sessionId})
            Return CType(results(0),GetNetworkGlobalPropertiesResult)
        End Function
        
        Public Function BegingetNetworkGlobalProperties(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getNetworkGlobalProperties", New Object() {sessionId}, callback, asyncState)
        End Function
        
        Public Function EndgetNetworkGlobalProperties(ByVal asyncResult As System.IAsyncResult) As GetNetworkGlobalPropertiesResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetNetworkGlobalPropertiesResult)
        End Function
        
        Public Overloads Sub getNetworkGlobalPropertiesAsync(ByVal sessionId As String)
            Me.getNetworkGlobalPropertiesAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub getNetworkGlobalPropertiesAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.getNetworkGlobalPropertiesOperationCompleted Is Nothing) Then
                Me.getNetworkGlobalPropertiesOperationCompleted = AddressOf Me.OngetNetworkGlobalPropertiesOperationCompleted
            End If
            Me.InvokeAsync("getNetworkGlobalProperties", New Object() {sessionId}, Me.getNetworkGlobalPropertiesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetNetworkGlobalPropertiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getNetworkGlobalPropertiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNetworkGlobalPropertiesCompleted(Me, New getNetworkGlobalPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Among the set calls here, this is the only one whose reply is neither RallarexStatus nor
        ''' AdminStatus. Its outcome has to be read from its own result type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function setNetworkGlobalProperties(ByVal invoke As SetNetworkGlobalPropertiesInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> SetNetworkGlobalPropertiesResult
            Dim results() As Object = Me.Invoke("setNetworkGlobalProperties", New Object() {invoke})
            Return CType(results(0),SetNetworkGlobalPropertiesResult)
        End Function
        
        Public Function BeginsetNetworkGlobalProperties(ByVal invoke As SetNetworkGlobalPropertiesInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setNetworkGlobalProperties", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsetNetworkGlobalProperties(ByVal asyncResult As System.IAsyncResult) As SetNetworkGlobalPropertiesResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SetNetworkGlobalPropertiesResult)
        End Function
        
        Public Overloads Sub setNetworkGlobalPropertiesAsync(ByVal invoke As SetNetworkGlobalPropertiesInvoke)
            Me.setNetworkGlobalPropertiesAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub setNetworkGlobalPropertiesAsync(ByVal invoke As SetNetworkGlobalPropertiesInvoke, ByVal userState As Object)
            If (Me.setNetworkGlobalPropertiesOperationCompleted Is Nothing) Then
                Me.setNetworkGlobalPropertiesOperationCompleted = AddressOf Me.OnsetNetworkGlobalPropertiesOperationCompleted
            End If
            Me.InvokeAsync("setNetworkGlobalProperties", New Object() {invoke}, Me.setNetworkGlobalPropertiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetNetworkGlobalPropertiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.setNetworkGlobalPropertiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setNetworkGlobalPropertiesCompleted(Me, New setNetworkGlobalPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' addNode returns AddResult, while setNode and deleteNode return RallarexStatus. Code that
        ''' runs add, set and delete in turn must handle two result types.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function addNode(ByVal invoke As AddNodeInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> AddResult
            Dim results() As Object = Me.Invoke("addNode", New Object() {invoke})
            Return CType(results(0),AddResult)
        End Function
        
        Public Function BeginaddNode(ByVal invoke As AddNodeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("addNode", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndaddNode(ByVal asyncResult As System.IAsyncResult) As AddResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AddResult)
        End Function
        
        Public Overloads Sub addNodeAsync(ByVal invoke As AddNodeInvoke)
            Me.addNodeAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub addNodeAsync(ByVal invoke As AddNodeInvoke, ByVal userState As Object)
            If (Me.addNodeOperationCompleted Is Nothing) Then
                Me.addNodeOperationCompleted = AddressOf Me.OnaddNodeOperationCompleted
            End If
            Me.InvokeAsync("addNode", New Object() {invoke}, Me.addNodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddNodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.addNodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addNodeCompleted(Me, New addNodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The proxy keeps no list of nodes, so nothing here requires addNode to run before setNode
        ''' or deleteNode. That order is left to the caller and the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function setNode(ByVal invoke As SetNodeInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Dim results() As Object = Me.Invoke("setNode", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginsetNode(ByVal invoke As SetNodeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setNode", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsetNode(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub setNodeAsync(ByVal invoke As SetNodeInvoke)
            Me.setNodeAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub setNodeAsync(ByVal invoke As SetNodeInvoke, ByVal userState As Object)
            If (Me.setNodeOperationCompleted Is Nothing) Then
                Me.setNodeOperationCompleted = AddressOf Me.OnsetNodeOperationCompleted
            End If
            Me.InvokeAsync("setNode", New Object() {invoke}, Me.setNodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetNodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.setNodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setNodeCompleted(Me, New setNodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function deleteNode(ByVal invoke As DeleteNodeInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Dim results() As Object = Me.Invoke("deleteNode", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BegindeleteNode(ByVal invoke As DeleteNodeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("deleteNode", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EnddeleteNode(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub deleteNodeAsync(ByVal invoke As DeleteNodeInvoke)
            Me.deleteNodeAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub deleteNodeAsync(ByVal invoke As DeleteNodeInvoke, ByVal userState As Object)
            If (Me.deleteNodeOperationCompleted Is Nothing) Then
                Me.deleteNodeOperationCompleted = AddressOf Me.OndeleteNodeOperationCompleted
            End If
            Me.InvokeAsync("deleteNode", New Object() {invoke}, Me.deleteNodeOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteNodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteNodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteNodeCompleted(Me, New deleteNodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getOXOUserState takes a GetOXOUserStateInvoke, a different type from the
        ''' OXOUserFromAppInvoke taken by getOXOUserStateFromApp. Both calls still return
        ''' GetOXOUserStateResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOUserState(ByVal invoke As GetOXOUserStateInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> GetOXOUserStateResult
            Dim results() As Object = Me.Invoke("getOXOUserState", New Object() {invoke})
            Return CType(results(0),GetOXOUserStateResult)
        End Function
        
        Public Function BegingetOXOUserState(ByVal invoke As GetOXOUserStateInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getOXOUserState", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOUserState(ByVal asyncResult As System.IAsyncResult) As GetOXOUserStateResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetOXOUserStateResult)
        End Function
        
        Public Overloads Sub getOXOUserStateAsync(ByVal invoke As GetOXOUserStateInvoke)
            Me.getOXOUserStateAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub getOXOUserStateAsync(ByVal invoke As GetOXOUserStateInvoke, ByVal userState As Object)
            If (Me.getOXOUserStateOperationCompleted Is Nothing) Then
                Me.getOXOUserStateOperationCompleted = AddressOf Me.OngetOXOUserStateOperationCompleted
            End If
            Me.InvokeAsync("getOXOUserState", New Object() {invoke}, Me.getOXOUserStateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOXOUserStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOXOUserStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOXOUserStateCompleted(Me, New getOXOUserStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Setting user state returns a RallarexStatus under "result". Setting a user profile
        ''' returns an AdminStatus under "status".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function setOXOUserState(ByVal invoke As SetOXOUserStateInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Dim results() As Object = Me.Invoke("setOXOUserState", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Function BeginsetOXOUserState(ByVal invoke As SetOXOUserStateInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("setOXOUserState", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndsetOXOUserState(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub setOXOUserStateAsync(ByVal invoke As SetOXOUserStateInvoke)
            Me.setOXOUserStateAsync(invoke, Nothing)
        End Sub
        
        Public Overloads Sub setOXOUserStateAsync(ByVal invoke As SetOXOUserStateInvoke, ByVal userState As Object)
            If (Me.setOXOUserStateOperationCompleted Is Nothing) Then
                Me.setOXOUserStateOperationCompleted = AddressOf Me.OnsetOXOUserStateOperationCompleted
            End If
            Me.InvokeAsync("setOXOUserState", New Object() {invoke}, Me.setOXOUserStateOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetOXOUserStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.setOXOUserStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setOXOUserStateCompleted(Me, New setOXOUserStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The FromApp operations are keyed by an app string instead of a session id. They return
        ''' the same result types as their session-based counterparts, so callers can share result
        ''' handling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getNetworkGlobalPropertiesFromApp(ByVal app As String) As <System.Xml.Serialization.SoapElementAttribute("result")> GetNetworkGlobalPropertiesResult
            ' Here app is a plain String, while the user-level FromApp calls further down take an
            ' OXOUserFromAppInvoke under the same parameter name.
            Dim results() As Object = Me.Invoke("getNetworkGlobalPropertiesFromApp", New Object() {app})
            Return CType(results(0),GetNetworkGlobalPropertiesResult)
        End Function
        
        Public Function BegingetNetworkGlobalPropertiesFromApp(ByVal app As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getNetworkGlobalPropertiesFromApp", New Object() {app}, callback, asyncState)
        End Function
        
        Public Function EndgetNetworkGlobalPropertiesFromApp(ByVal asyncResult As System.IAsyncResult) As GetNetworkGlobalPropertiesResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetNetworkGlobalPropertiesResult)
        End Function
        
        Public Overloads Sub getNetworkGlobalPropertiesFromAppAsync(ByVal app As String)
            Me.getNetworkGlobalPropertiesFromAppAsync(app, Nothing)
        End Sub
        
        Public Overloads Sub getNetworkGlobalPropertiesFromAppAsync(ByVal app As String, ByVal userState As Object)
            If (Me.getNetworkGlobalPropertiesFromAppOperationCompleted Is Nothing) Then
                Me.getNetworkGlobalPropertiesFromAppOperationCompleted = AddressOf Me.OngetNetworkGlobalPropertiesFromAppOperationCompleted
            End If
            Me.InvokeAsync("getNetworkGlobalPropertiesFromApp", New Object() {app}, Me.getNetworkGlobalPropertiesFromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OngetNetworkGlobalPropertiesFromAppOperationCompleted(ByVal arg As Object)
            If (Not (Me.getNetworkGlobalPropertiesFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNetworkGlobalPropertiesFromAppCompleted(Me, New getNetworkGlobalPropertiesFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOGlobalPropertiesFromApp(ByVal app As String) As <System.Xml.Serialization.SoapElementAttribute("result")> OXOGlobalPropertiesResult
            Dim results() As Object = Me.Invoke("getOXOGlobalPropertiesFromApp", New Object() {app})
            Return CType(results(0),OXOGlobalPropertiesResult)
        End Function
        
        Public Function BegingetOXOGlobalPropertiesFromApp(ByVal app As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getOXOGlobalPropertiesFromApp", New Object() {app}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOGlobalPropertiesFromApp(ByVal asyncResult As System.IAsyncResult) As OXOGlobalPropertiesResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),OXOGlobalPropertiesResult)
        End Function
        
        Public Overloads Sub getOXOGlobalPropertiesFromAppAsync(ByVal app As String)
            Me.getOXOGlobalPropertiesFromAppAsync(app, Nothing)
        End Sub
        
        Public Overloads Sub getOXOGlobalPropertiesFromAppAsync(ByVal app As String, ByVal userState As Object)
            If (Me.getOXOGlobalPropertiesFromAppOperationCompleted Is Nothing) Then
                Me.getOXOGlobalPropertiesFromAppOperationCompleted = AddressOf Me.OngetOXOGlobalPropertiesFromAppOperationCompleted
            End If
            Me.InvokeAsync("getOXOGlobalPropertiesFromApp", New Object() {app}, Me.getOXOGlobalPropertiesFromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOXOGlobalPropertiesFromAppOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOXOGlobalPropertiesFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOXOGlobalPropertiesFromAppCompleted(Me, New getOXOGlobalPropertiesFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getAPIVersionFromApp(ByVal app As String) As <System.Xml.Serialization.SoapElementAttribute("result")> String
            Dim results() As Object = Me.Invoke("getAPIVersionFromApp", New Object() {app})
            ' As in getAPIVersion, CType to String converts the value, and a nil reply gives
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Function BegingetAPIVersionFromApp(ByVal app As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getAPIVersionFromApp", New Object() {app}, callback, asyncState)
        End Function
        
        Public Function EndgetAPIVersionFromApp(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getAPIVersionFromAppAsync(ByVal app As String)
            Me.getAPIVersionFromAppAsync(app, Nothing)
        End Sub
        
        Public Overloads Sub getAPIVersionFromAppAsync(ByVal app As String, ByVal userState As Object)
            If (Me.getAPIVersionFromAppOperationCompleted Is Nothing) Then
                Me.getAPIVersionFromAppOperationCompleted = AddressOf Me.OngetAPIVersionFromAppOperationCompleted
            End If
            Me.InvokeAsync("getAPIVersionFromApp", New Object() {app}, Me.getAPIVersionFromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OngetAPIVersionFromAppOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAPIVersionFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getAPIVersionFromAppCompleted(Me, New getAPIVersionFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The profile and state FromApp calls both take an OXOUserFromAppInvoke as input.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOUserProfileFromApp(ByVal app As OXOUserFromAppInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> OXOuserProfileResult
            ' The parameter is named app although it holds an OXOUserFromAppInvoke. Its name
            ' becomes the name of the request element, so it has to stay app for the server to
            ' read it.
            Dim results() As Object = Me.Invoke("getOXOUserProfileFromApp", New Object() {app})
            Return CType(results(0),OXOuserProfileResult)
        End Function
        
        Public Function BegingetOXOUserProfileFromApp(ByVal app As OXOUserFromAppInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getOXOUserProfileFromApp", New Object() {app}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOUserProfileFromApp(ByVal asyncResult As System.IAsyncResult) As OXOuserProfileResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),OXOuserProfileResult)
        End Function
        
        Public Overloads Sub getOXOUserProfileFromAppAsync(ByVal app As OXOUserFromAppInvoke)
            Me.getOXOUserProfileFromAppAsync(app, Nothing)
        End Sub
        
        Public Overloads Sub getOXOUserProfileFromAppAsync(ByVal app As OXOUserFromAppInvoke, ByVal userState As Object)
            If (Me.getOXOUserProfileFromAppOperationCompleted Is Nothing) Then
                Me.getOXOUserProfileFromAppOperationCompleted = AddressOf Me.OngetOXOUserProfileFromAppOperationCompleted
            End If
            Me.InvokeAsync("getOXOUserProfileFromApp", New Object() {app}, Me.getOXOUserProfileFromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOXOUserProfileFromAppOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOXOUserProfileFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOXOUserProfileFromAppCompleted(Me, New getOXOUserProfileFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Function getOXOUserStateFromApp(ByVal app As OXOUserFromAppInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> GetOXOUserStateResult
            ' Both user FromApp calls take the same input type. One OXOUserFromAppInvoke can be
            ' built once and passed to each.
            Dim results() As Object = Me.Invoke("getOXOUserStateFromApp", New Object() {app})
            Return CType(results(0),GetOXOUserStateResult)
        End Function
        
        Public Function BegingetOXOUserStateFromApp(ByVal app As OXOUserFromAppInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getOXOUserStateFromApp", New Object() {app}, callback, asyncState)
        End Function
        
        Public Function EndgetOXOUserStateFromApp(ByVal asyncResult As System.IAsyncResult) As GetOXOUserStateResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetOXOUserStateResult)
        End Function
        
        Public Overloads Sub getOXOUserStateFromAppAsync(ByVal app As OXOUserFromAppInvoke)
            Me.getOXOUserStateFromAppAsync(app, Nothing)
        End Sub
        
        Public Overloads Sub getOXOUserStateFromAppAsync(ByVal app As OXOUserFromAppInvoke, ByVal userState As Object)
            If (Me.getOXOUserStateFromAppOperationCompleted Is Nothing) Then
                Me.getOXOUserStateFromAppOperationCompleted = AddressOf Me.OngetOXOUserStateFromAppOperationCompleted
            End If
            Me.InvokeAsync("getOXOUserStateFromApp", New Object() {app}, Me.getOXOUserStateFromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOXOUserStateFromAppOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOXOUserStateFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOXOUserStateFromAppCompleted(Me, New getOXOUserStateFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No value is returned. A fault still raises an exception from Invoke, which is the only
        ''' failure signal this call gives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateOxo", RequestNamespace:="http://xmlapi.alcatel.com/oxo", ResponseNamespace:="http://xmlapi.alcatel.com/oxo")>  _
        Public Sub dummyOperation(ByVal result As dummy)
            ' result is an input here despite its name. The array Invoke returns is dropped,
            ' because the reply holds no return value.
            Me.Invoke("dummyOperation", New Object() {result})
        End Sub
        
        Public Function BegindummyOperation(ByVal result As dummy, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("dummyOperation", New Object() {result}, callback, asyncState)
        End Function
        
        Public Sub EnddummyOperation(ByVal asyncResult As System.IAsyncResult)
            ' EndInvoke is still needed here although there is nothing to return. It is the only
            ' place where an error from the Begin call surfaces.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub dummyOperationAsync(ByVal result As dummy)
            Me.dummyOperationAsync(result, Nothing)
        End Sub
        
        Public Overloads Sub dummyOperationAsync(ByVal result As dummy, ByVal userState As Object)
            If (Me.dummyOperationOperationCompleted Is Nothing) Then
                Me.dummyOperationOperationCompleted = AddressOf Me.OndummyOperationOperationCompleted
            End If
            ' With no result to return, the Completed event is the only place an asynchronous
            ' caller learns that this call failed or was cancelled.
            Me.InvokeAsync("dummyOperation", New Object() {result}, Me.dummyOperationOperationCompleted, userState)
        End Sub
        
        Private Sub OndummyOperationOperationCompleted(ByVal arg As Object)
            If (Not (Me.dummyOperationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' There is no result to carry, so the plain AsyncCompletedEventArgs is used
                ' instead of a typed args class.
                RaiseEvent dummyOperationCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This forwards to the base implementation. A cancelled call still raises its Completed
        ''' event, with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Blocking calls take no userState, so this method cannot cancel them.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' This test decides when the constructor switches default credentials on and when the Url
        ''' setter switches them off. An address counts as local only when its host is the name
        ''' localhost, in any letter case, and its port is 1024 or above. An http address on
        ''' localhost with no port reports port 80, so it is not local. A loopback IP address is not
        ''' local either, because only the host name is compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before the Uri constructor can throw, so an address that was
            ' never set is treated as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for relative or malformed text. When the Url
            ' setter reaches its third test with such a value, the exception escapes from here and
            ' the base Url is left unchanged.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The bound is inclusive: port 1024 counts as local and port 1023 does not.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' For the constructor's default address, the host is localhost and the port is
                ' 8080, so both tests pass and this returns True.
                Return true
            End If
            ' Any other host, a port below 1024, or a scheme's default port such as 80 for http or
            ' 443 for https ends here.
            Return false
        End Function
    End Class
    
End Namespace
