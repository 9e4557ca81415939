' Provides a SOAP-over-HTTP client for a supervision service, plus the two request message classes
' it sends. Each remote operation can be called in three ways: a blocking call through Invoke, a
' Begin/End pair built on IAsyncResult, and an event-based Async method whose completion reaches a
' cached SendOrPostCallback and then raises the matching Completed event. The Invoke and
' SubscribeInvoke classes are serialized as the single wrapped argument, and several operations
' take only a session id string. The client also records whether UseDefaultCredentials was set by
' a caller, so that moving Url away from a local endpoint can clear credentials the constructor
' turned on by itself.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SupervisionService

    ''' <summary>
    ''' XmlInclude lets the serializer recognise an RallarexStaticState held in a member declared as a
    ''' base type. Without it, such a message fails to serialise or deserialise.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlSupervisionServiceSoap", [Namespace]:="http://xmlapi.alcatel.com/supervision"),  _
     System.Xml.Serialization.XmlInclude(GetType(RallarexStaticState))>  _
    Public Class XmlSupervisionService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One callback field per operation, each created on the first call to that operation's
        ''' Async method and reused for later calls, so each call does not allocate a new delegate.
        ''' </summary>
        Private superviseOperationCompleted As System.Threading.SendOrPostCallback

        Private unsuperviseOperationCompleted As System.Threading.SendOrPostCallback

        Private synchronizeOperationCompleted As System.Threading.SendOrPostCallback

        Private subscribeOperationCompleted As System.Threading.SendOrPostCallback

        Private unsubscribeOperationCompleted As System.Threading.SendOrPostCallback

        Private snapshotOperationCompleted As System.Threading.SendOrPostCallback

        Private e_SupervisionsOperationCompleted As System.Threading.SendOrPostCallback

        Private e_DevicesOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only when the constructor itself switched on default credentials for a
        ''' local-service URL. Any assignment through the shadowing UseDefaultCredentials setter
        ''' sets it to true. The Url setter reads it to decide whether those credentials may be
        ''' withdrawn automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below, not a direct write to the
            ' base property.
            Me.Url = "http://localhost/services/xmlsrv/services/XmlSupervision"
            ' The default URL names the local host without a port, so System.Uri reports port 80.
            ' That is below 1024, so the check returns false and the Else branch runs unless the
            ' default URL is changed to carry a high port.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing setter, which marks the value as
                ' explicit. The next line must come after it to reset the flag; in the opposite
                ' order the flag would stay true and the Url setter would never clear these
                ' credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking the credentials as explicit here means a later Url change never touches
                ' UseDefaultCredentials for a client that started on a non-local URL.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows hides the base property only for callers that hold this class's type. Code that
        ''' sets Url through a base-class reference writes MyBase.Url directly and skips the
        ''' credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is a local service, the
                ' credentials were not set by a caller, and the new URL is not local. Example: if
                ' the constructor had set default credentials for the local host on port 8080,
                ' assigning a remote URL clears them. Because of AndAlso, the new value is parsed
                ' as a Uri only when the first two tests pass, so a malformed value throws at that
                ' point and is never stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check needs the
                ' previous URL.
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any caller assignment, even one that repeats the current value, counts as
                ' explicit and stops the Url setter from changing credentials later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' These events are raised only for calls started through the matching Async method, from
        ''' the private On...OperationCompleted handlers. Blocking calls and Begin/End calls never
        ''' raise them.
        ''' </summary>
        Public Event superviseCompleted As superviseCompletedEventHandler

        Public Event unsuperviseCompleted As unsuperviseCompletedEventHandler

        Public Event synchronizeCompleted As synchronizeCompletedEventHandler

        Public Event subscribeCompleted As subscribeCompletedEventHandler

        Public Event unsubscribeCompleted As unsubscribeCompletedEventHandler

        Public Event snapshotCompleted As snapshotCompletedEventHandler

        Public Event e_SupervisionsCompleted As e_SupervisionsCompletedEventHandler

        Public Event e_DevicesCompleted As e_DevicesCompletedEventHandler

        ''' <summary>
        ''' Document/literal with the wrapped parameter style: the request argument is sent as a
        ''' child element of a wrapper element named after the operation. Unqualified form means
        ''' that child element carries no namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("supervise", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function supervise(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal invoke As Invoke) As <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> SuperviseResult
            ' Invoke finds the SOAP metadata by method name, so this string must match the name of
            ' the method it sits in. A SOAP fault is thrown as an exception. Element 0 of the
            ' results is the deserialized return value.
            Dim results() As Object = Me.Invoke("supervise", New Object() {invoke})
            Return CType(results(0),SuperviseResult)
        End Function

        ''' <summary>
        ''' Each Beginsupervise must be paired with Endsupervise on the returned IAsyncResult to get
        ''' the result or the error. The callback runs when the call finishes, and asyncState comes
        ''' back as IAsyncResult.AsyncState.
        ''' </summary>
        Public Function Beginsupervise(ByVal invoke As Invoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("supervise", New Object() {invoke}, callback, asyncState)
        End Function

        Public Function Endsupervise(ByVal asyncResult As System.IAsyncResult) As SuperviseResult
            ' EndInvoke waits if the call has not yet finished, and it rethrows any error from the
            ' call here rather than in the callback.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SuperviseResult)
        End Function

        ''' <summary>
        ''' Passes Nothing as the user state, so the completed event's UserState is Nothing.
        ''' </summary>
        Public Overloads Sub superviseAsync(ByVal invoke As Invoke)
            Me.superviseAsync(invoke, Nothing)
        End Sub

        ''' <summary>
        ''' userState is handed back in the completed event's arguments, and CancelAsync uses it as
        ''' the key to find this call.
        ''' </summary>
        Public Overloads Sub superviseAsync(ByVal invoke As Invoke, ByVal userState As Object)
            If (Me.superviseOperationCompleted Is Nothing) Then
                Me.superviseOperationCompleted = AddressOf Me.OnsuperviseOperationCompleted
            End If
            ' InvokeAsync captures the synchronization context current at this call and posts the
            ' completion callback through it, so the handler runs, for example, on the UI thread
            ' that started the call.
            Me.InvokeAsync("supervise", New Object() {invoke}, Me.superviseOperationCompleted, userState)
        End Sub

        Private Sub OnsuperviseOperationCompleted(ByVal arg As Object)
            ' superviseCompletedEvent is the hidden delegate field behind the event. The test
            ' skips building event arguments when no handler is attached when the call completes,
            ' so a handler added after completion never sees this result.
            If (Not (Me.superviseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged, so a failed call
                ' still raises the event, with Error set instead of an exception being thrown.
                RaiseEvent superviseCompleted(Me, New superviseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Uses the same Invoke request message and SuperviseResult response type as supervise,
        ''' under a different operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("unsupervise", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function unsupervise(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal invoke As Invoke) As <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> SuperviseResult
            Dim results() As Object = Me.Invoke("unsupervise", New Object() {invoke})
            Return CType(results(0),SuperviseResult)
        End Function

        Public Function Beginunsupervise(ByVal invoke As Invoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("unsupervise", New Object() {invoke}, callback, asyncState)
        End Function

        Public Function Endunsupervise(ByVal asyncResult As System.IAsyncResult) As SuperviseResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SuperviseResult)
        End Function

        Public Overloads Sub unsuperviseAsync(ByVal invoke As Invoke)
            Me.unsuperviseAsync(invoke, Nothing)
        End Sub

        Public Overloads Sub unsuperviseAsync(ByVal invoke As Invoke, ByVal userState As Object)
            If (Me.unsuperviseOperationCompleted Is Nothing) Then
                Me.unsuperviseOperationCompleted = AddressOf Me.OnunsuperviseOperationCompleted
            End If
            Me.InvokeAsync("unsupervise", New Object() {invoke}, Me.unsuperviseOperationCompleted, userState)
        End Sub

        Private Sub OnunsuperviseOperationCompleted(ByVal arg As Object)
            If (Not (Me.unsuperviseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent unsuperviseCompleted(Me, New unsuperviseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes the same Invoke request as supervise and returns a SynchronizeResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("synchronize", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function synchronize(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal invoke As Invoke) As <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> SynchronizeResult
            Dim results() As Object = Me.Invoke("synchronize", New Object() {invoke})
            Return CType(results(0),SynchronizeResult)
        End Function

        Public Function Beginsynchronize(ByVal invoke As Invoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("synchronize", New Object() {invoke}, callback, asyncState)
        End Function

        Public Function Endsynchronize(ByVal asyncResult As System.IAsyncResult) As SynchronizeResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SynchronizeResult)
        End Function

        Public Overloads Sub synchronizeAsync(ByVal invoke As Invoke)
            Me.synchronizeAsync(invoke, Nothing)
        End Sub

        Public Overloads Sub synchronizeAsync(ByVal invoke As Invoke, ByVal userState As Object)
            If (Me.synchronizeOperationCompleted Is Nothing) Then
                Me.synchronizeOperationCompleted = AddressOf Me.OnsynchronizeOperationCompleted
            End If
            Me.InvokeAsync("synchronize", New Object() {invoke}, Me.synchronizeOperationCompleted, userState)
        End Sub

        Private Sub OnsynchronizeOperationCompleted(ByVal arg As Object)
            If (Not (Me.synchronizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent synchronizeCompleted(Me, New synchronizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The only operation that sends a SubscribeInvoke. Its response element is named "status"
        ''' on the wire and is read as a RallarexStatus.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("subscribe", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function subscribe(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal SubscribeInvoke As SubscribeInvoke) As <System.Xml.Serialization.XmlElementAttribute("status", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> RallarexStatus
            Dim results() As Object = Me.Invoke("subscribe", New Object() {SubscribeInvoke})
            Return CType(results(0),RallarexStatus)
        End Function

        Public Function Beginsubscribe(ByVal SubscribeInvoke As SubscribeInvoke, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("subscribe", New Object() {SubscribeInvoke}, callback, asyncState)
        End Function

        Public Function Endsubscribe(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function

        Public Overloads Sub subscribeAsync(ByVal SubscribeInvoke As SubscribeInvoke)
            Me.subscribeAsync(SubscribeInvoke, Nothing)
        End Sub

        Public Overloads Sub subscribeAsync(ByVal SubscribeInvoke As SubscribeInvoke, ByVal userState As Object)
            If (Me.subscribeOperationCompleted Is Nothing) Then
                Me.subscribeOperationCompleted = AddressOf Me.OnsubscribeOperationCompleted
            End If
            Me.InvokeAsync("subscribe", New Object() {SubscribeInvoke}, Me.subscribeOperationCompleted, userState)
        End Sub

        Private Sub OnsubscribeOperationCompleted(ByVal arg As Object)
            If (Not (Me.subscribeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent subscribeCompleted(Me, New subscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends only the session id string as the wrapped argument and, like subscribe, reads the
        ''' "status" element as a RallarexStatus.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("unsubscribe", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function unsubscribe(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionId As String) As <System.Xml.Serialization.XmlElementAttribute("status", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> RallarexStatus
            Dim results() As Object = Me.Invoke("unsubscribe", New Object() {sessionId})
            Return CType(results(0),RallarexStatus)
        End Function

        Public Function Beginunsubscribe(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("unsubscribe", New Object() {sessionId}, callback, asyncState)
        End Function

        Public Function Endunsubscribe(ByVal asyncResult As System.IAsyncResult) As RallarexStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RallarexStatus)
        End Function

        Public Overloads Sub unsubscribeAsync(ByVal sessionId As String)
            Me.unsubscribeAsync(sessionId, Nothing)
        End Sub

        Public Overloads Sub unsubscribeAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.unsubscribeOperationCompleted Is Nothing) Then
                Me.unsubscribeOperationCompleted = AddressOf Me.OnunsubscribeOperationCompleted
            End If
            Me.InvokeAsync("unsubscribe", New Object() {sessionId}, Me.unsubscribeOperationCompleted, userState)
        End Sub

        Private Sub OnunsubscribeOperationCompleted(ByVal arg As Object)
            If (Not (Me.unsubscribeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent unsubscribeCompleted(Me, New unsubscribeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes a bare session id rather than an Invoke message, yet returns the same
        ''' SynchronizeResult type as synchronize.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("snapshot", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function snapshot(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionId As String) As <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> SynchronizeResult
            Dim results() As Object = Me.Invoke("snapshot", New Object() {sessionId})
            Return CType(results(0),SynchronizeResult)
        End Function

        Public Function Beginsnapshot(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("snapshot", New Object() {sessionId}, callback, asyncState)
        End Function

        Public Function Endsnapshot(ByVal asyncResult As System.IAsyncResult) As SynchronizeResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SynchronizeResult)
        End Function

        Public Overloads Sub snapshotAsync(ByVal sessionId As String)
            Me.snapshotAsync(sessionId, Nothing)
        End Sub

        Public Overloads Sub snapshotAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.snapshotOperationCompleted Is Nothing) Then
                Me.snapshotOperationCompleted = AddressOf Me.OnsnapshotOperationCompleted
            End If
            Me.InvokeAsync("snapshot", New Object() {sessionId}, Me.snapshotOperationCompleted, userState)
        End Sub

        Private Sub OnsnapshotOperationCompleted(ByVal arg As Object)
            If (Not (Me.snapshotCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent snapshotCompleted(Me, New snapshotCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The response is an array wrapped in an element named e_Supervisions, with each item in
        ''' an element named Supervisions. IsNullable marks a nil wrapper, which deserializes to
        ''' Nothing rather than an empty array, so callers should test for Nothing before looping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("e_Supervisions", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function e_Supervisions(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionId As String) As <System.Xml.Serialization.XmlArrayAttribute("e_Supervisions", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true), System.Xml.Serialization.XmlArrayItemAttribute("Supervisions", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Supervision()
            Dim results() As Object = Me.Invoke("e_Supervisions", New Object() {sessionId})
            ' A nil array element arrives as Nothing, and CType passes Nothing through without
            ' throwing.
            Return CType(results(0),Supervision())
        End Function

        Public Function Begine_Supervisions(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("e_Supervisions", New Object() {sessionId}, callback, asyncState)
        End Function

        Public Function Ende_Supervisions(ByVal asyncResult As System.IAsyncResult) As Supervision()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Supervision())
        End Function

        Public Overloads Sub e_SupervisionsAsync(ByVal sessionId As String)
            Me.e_SupervisionsAsync(sessionId, Nothing)
        End Sub

        Public Overloads Sub e_SupervisionsAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.e_SupervisionsOperationCompleted Is Nothing) Then
                Me.e_SupervisionsOperationCompleted = AddressOf Me.One_SupervisionsOperationCompleted
            End If
            Me.InvokeAsync("e_Supervisions", New Object() {sessionId}, Me.e_SupervisionsOperationCompleted, userState)
        End Sub

        Private Sub One_SupervisionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.e_SupervisionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_SupervisionsCompleted(Me, New e_SupervisionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same array shape as e_Supervisions, except that the item attribute gives no element
        ''' name, so items use the serializer's default name for the Device type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("e_Devices", RequestNamespace:="http://xmlapi.alcatel.com/supervision/types", ResponseNamespace:="http://xmlapi.alcatel.com/supervision/types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function e_Devices(<System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionId As String) As <System.Xml.Serialization.XmlArrayAttribute("e_Devices", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true), System.Xml.Serialization.XmlArrayItemAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Device()
            Dim results() As Object = Me.Invoke("e_Devices", New Object() {sessionId})
            Return CType(results(0),Device())
        End Function

        Public Function Begine_Devices(ByVal sessionId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("e_Devices", New Object() {sessionId}, callback, asyncState)
        End Function

        Public Function Ende_Devices(ByVal asyncResult As System.IAsyncResult) As Device()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Device())
        End Function

        Public Overloads Sub e_DevicesAsync(ByVal sessionId As String)
            Me.e_DevicesAsync(sessionId, Nothing)
        End Sub

        Public Overloads Sub e_DevicesAsync(ByVal sessionId As String, ByVal userState As Object)
            If (Me.e_DevicesOperationCompleted Is Nothing) Then
                Me.e_DevicesOperationCompleted = AddressOf Me.One_DevicesOperationCompleted
            End If
            Me.InvokeAsync("e_Devices", New Object() {sessionId}, Me.e_DevicesOperationCompleted, userState)
        End Sub

        Private Sub One_DevicesOperationCompleted(ByVal arg As Object)
            If (Not (Me.e_DevicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent e_DevicesCompleted(Me, New e_DevicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Forwards to the base class. A matching pending Async call then completes with Cancelled
        ''' set in its Completed event. Blocking and Begin/End calls are unaffected.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or the shared empty string returns false before any parsing. Other input
            ' goes to the Uri constructor, which throws for a relative or malformed URL.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Request message sent by supervise, unsupervise and synchronize. Its elements belong to the
    ''' types namespace named in XmlType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>  _
    Public Class Invoke

        Private sessionIdField As String

        Private sitesField() As Integer

        Private linesField() As String

        ''' <summary>
        ''' Nullable so that a nil value can be sent. Whether the element appears at all depends on
        ''' devStatusFieldSpecified.
        ''' </summary>
        Private devStatusField As System.Nullable(Of Boolean)

        Private devStatusFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property

        ''' <summary>
        ''' IsNullable on the array writes Nothing as a nil element rather than leaving it out.
        ''' IsNullable:=false on the items does not allow nil entries, which value-type integers
        ''' could not hold anyway.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.Xml.Serialization.XmlArrayItemAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property sites() As Integer()
            Get
                Return Me.sitesField
            End Get
            Set
                Me.sitesField = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing array is written as a nil element. A Nothing string item inside the array is
        ''' left out rather than written as nil, because items are not nullable.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true),  _
         System.Xml.Serialization.XmlArrayItemAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property lines() As String()
            Get
                Return Me.linesField
            End Get
            Set
                Me.linesField = value
            End Set
        End Property

        ''' <summary>
        ''' The element is written only when devStatusSpecified is true, even if a value is set.
        ''' Once it is written, a Nothing value appears as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property devStatus() As System.Nullable(Of Boolean)
            Get
                Return Me.devStatusField
            End Get
            Set
                Me.devStatusField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs a property named X with XSpecified: false, the default, leaves
        ''' devStatus out of the request. During deserialization the serializer sets it to true when
        ''' the element is present. Setting devStatus alone therefore sends nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property devStatusSpecified() As Boolean
            Get
                Return Me.devStatusFieldSpecified
            End Get
            Set
                Me.devStatusFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request message for subscribe, pairing the session id with a numeric subscription id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>  _
    Public Class SubscribeInvoke

        Private sessionIdField As String

        ''' <summary>
        ''' A Long has no Specified partner, so the element is always written, and 0 is sent when
        ''' the caller never sets it.
        ''' </summary>
        Private subscribeIdField As Long

        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike devStatus in Invoke, this element cannot be omitted. The serializer writes
        ''' subscribeId on every call.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property subscribeId() As Long
            Get
                Return Me.subscribeIdField
            End Get
            Set
                Me.subscribeIdField = value
            End Set
        End Property
    End Class

End Namespace
