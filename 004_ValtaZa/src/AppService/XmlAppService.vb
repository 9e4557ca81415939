' A SOAP client proxy built on SoapHttpClientProtocol. It exposes ten remote RPC-style operations,
' and each one can be called in three ways: a blocking call, a Begin/End pair that hands back an
' IAsyncResult, and an event-based XxxAsync call that raises XxxCompleted. All three ways share
' the Url and UseDefaultCredentials settings of the base class. A private flag decides whether
' default credentials get switched off when the endpoint moves away from localhost. In the
' event-based path, XxxAsync caches a SendOrPostCallback and passes it to the base InvokeAsync.
' The base class later calls OnXxxOperationCompleted, which wraps the outcome in typed event args
' and raises the event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AppService
    
    ''' <summary>
    ''' SoapIncludeAttribute(GetType(User)) registers User with the SOAP serializer, so a User value
    ''' can be written or read where a member's declared type differs. DebuggerStepThrough makes the
    ''' debugger step over every member of this class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlAppServiceSoap", [Namespace]:="http://xmlapi.alcatel.com/app"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(User))>  _
    Public Class XmlAppService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the completion delegate for the event-based logout path. It stays Nothing until
        ''' the first logoutAsync call, then that one delegate is reused for every later call. The
        ''' fields below follow the same lazy pattern, one per operation.
        ''' </summary>
        Private logoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private loginFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private startSubscribeAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private stopSubscribeAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private restartSubscribeAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private countSubscribersNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUsersAppOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The three e_ operations take no arguments, but they keep their own callbacks so that
        ''' each one raises only its own Completed event.
        ''' </summary>
        Private e_newSessionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_sessionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_sessionValidityOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once UseDefaultCredentials has been set on purpose, whether by a caller or because
        ''' the endpoint is not local. While it is False, the Url setter may turn default
        ''' credentials off again when the endpoint leaves localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the default endpoint and, for a localhost endpoint, turns on default credentials
        ''' only provisionally.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url setter runs its check. The base Url is still
            ' unset at this point, so that check cannot change the credentials.
            Me.Url = "http://localhost:8080/services/XmlApp"
            ' The default endpoint is localhost on port 8080, which meets the port-1024-and-up and
            ' host-localhost test, so this branch runs for the default Url.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, and that
                ' setter sets the flag to True. The next line must come after it to reset the flag
                ' to False. If the order were swapped, the default would count as explicit and
                ' would never be undone.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local default endpoint, credentials keep the base-class value and
                ' count as already decided. A later Url change then leaves them untouched.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a localhost endpoint to a remote one can
        ''' withdraw implicitly enabled default credentials. Example: after New(), setting Url to a
        ''' remote host makes UseDefaultCredentials False. If a caller had set UseDefaultCredentials
        ''' beforehand, the value is kept.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions are needed: the current Url is local, credentials were only
                ' turned on implicitly, and the new value is not local. Because the new value is
                ' passed to IsLocalFileSystemWebService, a non-empty string that System.Uri cannot
                ' parse throws here, before the base Url is changed.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly instead of going through the shadowed property, so
                    ' the flag stays False. Only an explicit assignment marks credentials as
                    ' decided.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only so that any assignment, including False, is recorded as
        ''' explicit. After that, Url changes no longer touch credentials.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events fire only for the XxxAsync calls. Blocking calls and Begin/End calls never
        ''' raise them. Each handler receives typed args built from the base
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Public Event logoutCompleted As logoutCompletedEventHandler
        
        Public Event loginFromAppCompleted As loginFromAppCompletedEventHandler
        
        Public Event startSubscribeAppCompleted As startSubscribeAppCompletedEventHandler
        
        Public Event stopSubscribeAppCompleted As stopSubscribeAppCompletedEventHandler
        
        Public Event restartSubscribeAppCompleted As restartSubscribeAppCompletedEventHandler
        
        Public Event countSubscribersNumberCompleted As countSubscribersNumberCompletedEventHandler
        
        Public Event getUsersAppCompleted As getUsersAppCompletedEventHandler
        
        Public Event e_newSessionCompleted As e_newSessionCompletedEventHandler
        
        Public Event e_sessionTimeoutCompleted As e_sessionTimeoutCompletedEventHandler
        
        Public Event e_sessionValidityCompleted As e_sessionValidityCompletedEventHandler
        
        ''' <summary>
        ''' Sends sessionId as the single RPC parameter under the listed SOAPAction and namespace.
        ''' The response part named status comes back as results(0) and is cast to RallarexStatus.
        ''' Faults and transport errors surface as exceptions from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/logout", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function logout(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            Dim results() As Object = Me.Invoke("logout", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Starts logout without blocking. The callback runs when the call finishes, and Endlogout
        ''' must then be called with the same IAsyncResult to get the status or the error.
        ''' </summary>
        Public Function Beginlogout(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("logout", New Object() {sessionId}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks if the call is still running. A fault raised during the call is thrown here, not
        ''' from Beginlogout.
        ''' </summary>
        Public Function Endlogout(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so this call cannot be singled out later through
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub logoutAsync(ByVal sessionId As String)
            Me.logoutAsync(sessionId, Nothing)
        End Sub
        
        Public Overloads Sub logoutAsync(ByVal sessionId As String, ByVal userState As Object)
            ' Builds the delegate only once and reuses it for every later logoutAsync call on this
            ' instance.
            If (Me.logoutOperationCompleted Is Nothing) Then
                Me.logoutOperationCompleted = AddressOf Me.OnlogoutOperationCompleted
            End If
            ' Returns at once. The base class later calls OnlogoutOperationCompleted with an
            ' InvokeCompletedEventArgs that holds the results, error, cancel flag and userState.
            Me.InvokeAsync("logout", New Object() {sessionId}, Me.logoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogoutOperationCompleted(ByVal arg As Object)
            ' logoutCompletedEvent is the backing field VB creates for the event. If no handler is
            ' attached, the outcome is dropped, including any error.
            If (Not (Me.logoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Error and Cancelled through unchanged, so a handler must check them
                ' before it relies on the results of a failed or cancelled call.
                RaiseEvent logoutCompleted(Me, New logoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the whole AppLogin object as one SOAP-encoded parameter and reads back the part
        ''' named loginResult. The parameter is called invoke, and VB names are case-insensitive, so
        ''' the Me. qualifier is what reaches the base Invoke method instead of the parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/loginFromApp", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function loginFromApp(ByVal invoke As AppLogin) As <System.Xml.Serialization.SoapElementAttribute("loginResult")> RallarexLogonResult
            Dim results() As Object = Me.Invoke("loginFromApp", New Object() {invoke})
            Return CType(results(0),RallarexLogonResult)
        End Function
        
        ''' <summary>
        ''' Same Begin/End contract as logout. EndloginFromApp must receive this IAsyncResult.
        ''' </summary>
        Public Function BeginloginFromApp(ByVal invoke As AppLogin, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("loginFromApp", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndloginFromApp(ByVal asyncResult As System.IAsyncResult) As RallarexLogonResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexLogonResult)
        End Function
        
        Public Overloads Sub loginFromAppAsync(ByVal invoke As AppLogin)
            Me.loginFromAppAsync(invoke, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event path for loginFromApp. Its completion is routed through
        ''' OnloginFromAppOperationCompleted to loginFromAppCompleted.
        ''' </summary>
        Public Overloads Sub loginFromAppAsync(ByVal invoke As AppLogin, ByVal userState As Object)
            If (Me.loginFromAppOperationCompleted Is Nothing) Then
                Me.loginFromAppOperationCompleted = AddressOf Me.OnloginFromAppOperationCompleted
            End If
            Me.InvokeAsync("loginFromApp", New Object() {invoke}, Me.loginFromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginFromAppOperationCompleted(ByVal arg As Object)
            ' No handler means the login result is not delivered anywhere.
            If (Not (Me.loginFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginFromAppCompleted(Me, New loginFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only an application id string and returns the part named result as
        ''' StartSubscribeResult. restartSubscribeApp returns the same type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/startSubscribeApp", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function startSubscribeApp(ByVal applicationId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> StartSubscribeResult
            Dim results() As Object = Me.Invoke("startSubscribeApp", New Object() {applicationId})
            Return CType(results(0),StartSubscribeResult)
        End Function
        
        ''' <summary>
        ''' The Begin half for startSubscribeApp. Its result must be handed to EndstartSubscribeApp.
        ''' </summary>
        Public Function BeginstartSubscribeApp(ByVal applicationId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("startSubscribeApp", New Object() {applicationId}, callback, asyncState)
        End Function
        
        Public Function EndstartSubscribeApp(ByVal asyncResult As System.IAsyncResult) As StartSubscribeResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),StartSubscribeResult)
        End Function
        
        Public Overloads Sub startSubscribeAppAsync(ByVal applicationId As String)
            Me.startSubscribeAppAsync(applicationId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy-callback pattern as the other XxxAsync methods.
        ''' </summary>
        Public Overloads Sub startSubscribeAppAsync(ByVal applicationId As String, ByVal userState As Object)
            If (Me.startSubscribeAppOperationCompleted Is Nothing) Then
                Me.startSubscribeAppOperationCompleted = AddressOf Me.OnstartSubscribeAppOperationCompleted
            End If
            Me.InvokeAsync("startSubscribeApp", New Object() {applicationId}, Me.startSubscribeAppOperationCompleted, userState)
        End Sub
        
        Private Sub OnstartSubscribeAppOperationCompleted(ByVal arg As Object)
            ' Raises startSubscribeAppCompleted only when a handler is attached.
            If (Not (Me.startSubscribeAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent startSubscribeAppCompleted(Me, New startSubscribeAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a StopSubscribeInvoke object and, like logout, reads back the part named status as
        ''' RallarexStatus. Me.Invoke again avoids the parameter named invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/stopSubscribeApp", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function stopSubscribeApp(ByVal invoke As StopSubscribeInvoke) As <System.Xml.Serialization.SoapElementAttribute("status")> RallarexStatus
            Dim results() As Object = Me.Invoke("stopSubscribeApp", New Object() {invoke})
            Return CType(results(0),RallarexStatus)
        End Function
        
        ''' <summary>
        ''' Begin half of stopSubscribeApp. Pair it with EndstopSubscribeApp.
        ''' </summary>
        Public Function BeginstopSubscribeApp(ByVal invoke As StopSubscribeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("stopSubscribeApp", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndstopSubscribeApp(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function
        
        Public Overloads Sub stopSubscribeAppAsync(ByVal invoke As StopSubscribeInvoke)
            Me.stopSubscribeAppAsync(invoke, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based stopSubscribeApp. userState is passed through to the completed args
        ''' unchanged.
        ''' </summary>
        Public Overloads Sub stopSubscribeAppAsync(ByVal invoke As StopSubscribeInvoke, ByVal userState As Object)
            If (Me.stopSubscribeAppOperationCompleted Is Nothing) Then
                Me.stopSubscribeAppOperationCompleted = AddressOf Me.OnstopSubscribeAppOperationCompleted
            End If
            Me.InvokeAsync("stopSubscribeApp", New Object() {invoke}, Me.stopSubscribeAppOperationCompleted, userState)
        End Sub
        
        Private Sub OnstopSubscribeAppOperationCompleted(ByVal arg As Object)
            ' Without a handler the status is discarded.
            If (Not (Me.stopSubscribeAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent stopSubscribeAppCompleted(Me, New stopSubscribeAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a RestartSubscribeAppInvoke object and returns StartSubscribeResult, the same
        ''' result shape as startSubscribeApp.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/restartSubscribeApp", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function restartSubscribeApp(ByVal invoke As RestartSubscribeAppInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> StartSubscribeResult
            Dim results() As Object = Me.Invoke("restartSubscribeApp", New Object() {invoke})
            Return CType(results(0),StartSubscribeResult)
        End Function
        
        ''' <summary>
        ''' Begin half of restartSubscribeApp. Pair it with EndrestartSubscribeApp.
        ''' </summary>
        Public Function BeginrestartSubscribeApp(ByVal invoke As RestartSubscribeAppInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("restartSubscribeApp", New Object() {invoke}, callback, asyncState)
        End Function
        
        Public Function EndrestartSubscribeApp(ByVal asyncResult As System.IAsyncResult) As StartSubscribeResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),StartSubscribeResult)
        End Function
        
        Public Overloads Sub restartSubscribeAppAsync(ByVal invoke As RestartSubscribeAppInvoke)
            Me.restartSubscribeAppAsync(invoke, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based restartSubscribeApp, which completes through
        ''' OnrestartSubscribeAppOperationCompleted.
        ''' </summary>
        Public Overloads Sub restartSubscribeAppAsync(ByVal invoke As RestartSubscribeAppInvoke, ByVal userState As Object)
            If (Me.restartSubscribeAppOperationCompleted Is Nothing) Then
                Me.restartSubscribeAppOperationCompleted = AddressOf Me.OnrestartSubscribeAppOperationCompleted
            End If
            Me.InvokeAsync("restartSubscribeApp", New Object() {invoke}, Me.restartSubscribeAppOperationCompleted, userState)
        End Sub
        
        Private Sub OnrestartSubscribeAppOperationCompleted(ByVal arg As Object)
            ' Without a handler the result is discarded.
            If (Not (Me.restartSubscribeAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent restartSubscribeAppCompleted(Me, New restartSubscribeAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction is the literal privateCommand, and getUsersApp sends the same value. Only
        ''' the RPC method element named in the body tells the two requests apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function countSubscribersNumber(ByVal applicationId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> SubscribersNumberResult
            Dim results() As Object = Me.Invoke("countSubscribersNumber", New Object() {applicationId})
            Return CType(results(0),SubscribersNumberResult)
        End Function
        
        ''' <summary>
        ''' Begin half of countSubscribersNumber. Pair it with EndcountSubscribersNumber.
        ''' </summary>
        Public Function BegincountSubscribersNumber(ByVal applicationId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("countSubscribersNumber", New Object() {applicationId}, callback, asyncState)
        End Function
        
        Public Function EndcountSubscribersNumber(ByVal asyncResult As System.IAsyncResult) As SubscribersNumberResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SubscribersNumberResult)
        End Function
        
        Public Overloads Sub countSubscribersNumberAsync(ByVal applicationId As String)
            Me.countSubscribersNumberAsync(applicationId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based countSubscribersNumber, which uses its own cached callback.
        ''' </summary>
        Public Overloads Sub countSubscribersNumberAsync(ByVal applicationId As String, ByVal userState As Object)
            If (Me.countSubscribersNumberOperationCompleted Is Nothing) Then
                Me.countSubscribersNumberOperationCompleted = AddressOf Me.OncountSubscribersNumberOperationCompleted
            End If
            Me.InvokeAsync("countSubscribersNumber", New Object() {applicationId}, Me.countSubscribersNumberOperationCompleted, userState)
        End Sub
        
        Private Sub OncountSubscribersNumberOperationCompleted(ByVal arg As Object)
            ' Without a handler the count result is discarded.
            If (Not (Me.countSubscribersNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent countSubscribersNumberCompleted(Me, New countSubscribersNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the privateCommand SOAPAction with countSubscribersNumber. It takes an
        ''' application id and returns the part named result as GetUsersAppResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("privateCommand", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function getUsersApp(ByVal applicationId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> GetUsersAppResult
            Dim results() As Object = Me.Invoke("getUsersApp", New Object() {applicationId})
            Return CType(results(0),GetUsersAppResult)
        End Function
        
        ''' <summary>
        ''' Begin half of getUsersApp. Pair it with EndgetUsersApp.
        ''' </summary>
        Public Function BegingetUsersApp(ByVal applicationId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getUsersApp", New Object() {applicationId}, callback, asyncState)
        End Function
        
        Public Function EndgetUsersApp(ByVal asyncResult As System.IAsyncResult) As GetUsersAppResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetUsersAppResult)
        End Function
        
        Public Overloads Sub getUsersAppAsync(ByVal applicationId As String)
            Me.getUsersAppAsync(applicationId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based getUsersApp, which completes through OngetUsersAppOperationCompleted.
        ''' </summary>
        Public Overloads Sub getUsersAppAsync(ByVal applicationId As String, ByVal userState As Object)
            If (Me.getUsersAppOperationCompleted Is Nothing) Then
                Me.getUsersAppOperationCompleted = AddressOf Me.OngetUsersAppOperationCompleted
            End If
            Me.InvokeAsync("getUsersApp", New Object() {applicationId}, Me.getUsersAppOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUsersAppOperationCompleted(ByVal arg As Object)
            ' Without a handler the user list result is discarded.
            If (Not (Me.getUsersAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUsersAppCompleted(Me, New getUsersAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments. New Object(-1) {} is a zero-length array, because an upper bound of
        ''' -1 gives no elements. The response part is named e_newSession and is cast to StopEvent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/e_newSession", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function e_newSession() As <System.Xml.Serialization.SoapElementAttribute("e_newSession")> StopEvent
            Dim results() As Object = Me.Invoke("e_newSession", New Object(-1) {})
            Return CType(results(0),StopEvent)
        End Function
        
        ''' <summary>
        ''' Same empty argument array as the blocking call. Only the callback and state are
        ''' supplied.
        ''' </summary>
        Public Function Begine_newSession(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("e_newSession", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns StopEvent, the same type as Ende_sessionTimeout.
        ''' </summary>
        Public Function Ende_newSession(ByVal asyncResult As System.IAsyncResult) As StopEvent
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),StopEvent)
        End Function
        
        Public Overloads Sub e_newSessionAsync()
            Me.e_newSessionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based e_newSession. The only argument is userState.
        ''' </summary>
        Public Overloads Sub e_newSessionAsync(ByVal userState As Object)
            If (Me.e_newSessionOperationCompleted Is Nothing) Then
                Me.e_newSessionOperationCompleted = AddressOf Me.One_newSessionOperationCompleted
            End If
            Me.InvokeAsync("e_newSession", New Object(-1) {}, Me.e_newSessionOperationCompleted, userState)
        End Sub
        
        Private Sub One_newSessionOperationCompleted(ByVal arg As Object)
            ' Without a handler the StopEvent result is discarded.
            If (Not (Me.e_newSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_newSessionCompleted(Me, New e_newSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and reads the part named e_sessionTimeout as StopEvent, the same type
        ''' e_newSession returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/e_sessionTimeout", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function e_sessionTimeout() As <System.Xml.Serialization.SoapElementAttribute("e_sessionTimeout")> StopEvent
            Dim results() As Object = Me.Invoke("e_sessionTimeout", New Object(-1) {})
            Return CType(results(0),StopEvent)
        End Function
        
        ''' <summary>
        ''' Begin half of e_sessionTimeout. Pair it with Ende_sessionTimeout.
        ''' </summary>
        Public Function Begine_sessionTimeout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("e_sessionTimeout", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function Ende_sessionTimeout(ByVal asyncResult As System.IAsyncResult) As StopEvent
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),StopEvent)
        End Function
        
        Public Overloads Sub e_sessionTimeoutAsync()
            Me.e_sessionTimeoutAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based e_sessionTimeout, which sends the same empty argument array.
        ''' </summary>
        Public Overloads Sub e_sessionTimeoutAsync(ByVal userState As Object)
            If (Me.e_sessionTimeoutOperationCompleted Is Nothing) Then
                Me.e_sessionTimeoutOperationCompleted = AddressOf Me.One_sessionTimeoutOperationCompleted
            End If
            Me.InvokeAsync("e_sessionTimeout", New Object(-1) {}, Me.e_sessionTimeoutOperationCompleted, userState)
        End Sub
        
        Private Sub One_sessionTimeoutOperationCompleted(ByVal arg As Object)
            ' Without a handler the result is discarded.
            If (Not (Me.e_sessionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_sessionTimeoutCompleted(Me, New e_sessionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments. This is the only operation here that returns ValidityEvent, read
        ''' from the part named e_sessionValidity.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://xmlapi.alcatel.com/app/e_sessionValidity", RequestNamespace:="http://xmlapi.alcatel.com/app", ResponseNamespace:="http://xmlapi.alcatel.com/app")>  _
        Public Function e_sessionValidity() As <System.Xml.Serialization.SoapElementAttribute("e_sessionValidity")> ValidityEvent
            Dim results() As Object = Me.Invoke("e_sessionValidity", New Object(-1) {})
            Return CType(results(0),ValidityEvent)
        End Function
        
        ''' <summary>
        ''' Begin half of e_sessionValidity. Pair it with Ende_sessionValidity.
        ''' </summary>
        Public Function Begine_sessionValidity(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("e_sessionValidity", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function Ende_sessionValidity(ByVal asyncResult As System.IAsyncResult) As ValidityEvent
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ValidityEvent)
        End Function
        
        Public Overloads Sub e_sessionValidityAsync()
            Me.e_sessionValidityAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based e_sessionValidity, which completes through
        ''' One_sessionValidityOperationCompleted.
        ''' </summary>
        Public Overloads Sub e_sessionValidityAsync(ByVal userState As Object)
            If (Me.e_sessionValidityOperationCompleted Is Nothing) Then
                Me.e_sessionValidityOperationCompleted = AddressOf Me.One_sessionValidityOperationCompleted
            End If
            Me.InvokeAsync("e_sessionValidity", New Object(-1) {}, Me.e_sessionValidityOperationCompleted, userState)
        End Sub
        
        Private Sub One_sessionValidityOperationCompleted(ByVal arg As Object)
            ' Without a handler the ValidityEvent is discarded.
            If (Not (Me.e_sessionValidityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_sessionValidityCompleted(Me, New e_sessionValidityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which looks for a pending XxxAsync call started with this
        ''' same userState. A call that is cancelled this way completes with Cancelled set in its
        ''' event args.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Treats a missing Url as not local, so the constructor's first Url assignment, made
            ' while the base Url is unset, skips the Uri parse.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Requires an absolute URI. Any other string makes the constructor throw
            ' UriFormatException, which reaches the Url setter's caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port when one is given, otherwise the scheme default, so an
            ' http URL without a port counts as 80 and fails this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
