' Keeps a long-lived SOAP event subscription open over HTTP and turns each envelope the server
' pushes into a typed .NET event. SendStartSubscribeAppMessage builds a startSubscribeApp
' envelope. MakeSoapMessage stores it in a fresh RequestState and runs ProcessRequest on a
' background thread, which POSTs it to DestUrl and starts an asynchronous response. RespCallback
' reads that response one character at a time, cuts it into envelopes at the closing Envelope tag
' and passes each through AnalyseEvent to HandleXml, which rewrites and deserializes the body and
' raises the matching event. Set DestUrl (and ProxySettings if needed) before subscribing; the end
' of the stream, a failure or a system suspend raises OnSoapEventLinkDown.
Imports System
Imports System.Net
Imports System.Threading
Imports System.IO
Imports System.Text
Imports valtaZa.AppService
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services.Protocols
Imports ValtaZa.PhoneService
Imports ValtaZa.MessagingService
Imports ValtaZa.SupervisionService
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports Microsoft.Web.Services2
Imports System.Xml
Imports System.Xml.Serialization


<ComVisibleAttribute(False)> _
Public Class OtsSoapEvent
    Implements IDisposable

#Region " Class RequestState "

    ''' <summary>
    ''' Per-request state shared between MakeSoapMessage, ProcessRequest and the Shared
    ''' RespCallback, which receives it back as the AsyncState of BeginGetResponse.
    ''' </summary>
    Public Class RequestState

        Private BUFFER_SIZE As Integer = 1024

        Public requestData As StringBuilder
        Public soapEnv As String
        Public soapAction As String
        Public BufferRead() As Byte
        Public request As HttpWebRequest
        Public response As HttpWebResponse
        Public streamResponse As Stream
        ''' <summary>
        ''' Back reference to the owning OtsSoapEvent, so the Shared RespCallback can call
        ''' AnalyseEvent and SoapEventLinkDown on the right instance.
        ''' </summary>
        Public initiator As OtsSoapEvent


        Public Sub New()
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "RequestState object creation")


            ' A VB array bound is the upper index, so this array holds BUFFER_SIZE + 1 bytes, 1025
            ' here.
            BufferRead = New Byte(BUFFER_SIZE) {}
            requestData = New StringBuilder("")
        End Sub


    End Class

#End Region ' Class RequestState

#Region " Delegate & Events "

    ''' <summary>
    ''' Every event below is raised from HandleXml inside RespCallback's read loop, so handlers run
    ''' on the response thread, not on the caller's thread. Until a handler returns, no further
    ''' characters are read.
    ''' </summary>
    Public Delegate Sub OnStartSubscribeAppResponseEventHandler(ByVal label As String, ByVal code As Integer, ByVal subscribeId As Long)
    Public Event OnStartSubscribeAppResponse As OnStartSubscribeAppResponseEventHandler

    Public Delegate Sub OnCallChangedStateEventHandler(ByVal EvtcallChangeState As PhoneService.callChangedEvent)
    Public Event OnCallChangedState As OnCallChangedStateEventHandler

    Public Delegate Sub OnCallStateEventHandler(ByVal EvtcallState As PhoneService.CallEvent)
    Public Event OnCallState As OnCallStateEventHandler

    Public Delegate Sub OnPhoneStaticStateEventHandler(ByVal EvtStaticState As PhoneService.PhoneStaticStateEvent)
    Public Event OnPhoneStaticState As OnPhoneStaticStateEventHandler

    Public Delegate Sub OnNomadeStateEventHandler(ByVal EvtNomadeState As PhoneService.NomadeStateEvent)
    Public Event OnNomadeState As OnNomadeStateEventHandler

    Public Delegate Sub OnPersonalAttendantStateEventHandler(ByVal EvtPersonalAttendantState As PhoneService.PersonalAttendantStateEvent)
    Public Event OnPersonalAttendantState As OnPersonalAttendantStateEventHandler

    Public Delegate Sub OnUnanswdCallNotifEventHandler(ByVal EvtUnanswerCallNotif As PhoneService.UnansweredCallEvent)
    Public Event OnUnanswdCallNotif As OnUnanswdCallNotifEventHandler

    Public Delegate Sub OnMailNotifEventHandler(ByVal EvtMailNotif As MessagingService.MailNotifEvent)
    Public Event OnMailNotif As OnMailNotifEventHandler

    Public Delegate Sub OnMailBoxStateEventHandler(ByVal EvtMailBoxState As MessagingService.MailBoxStateEvent)
    Public Event OnMailBoxState As OnMailBoxStateEventHandler

    Public Delegate Sub OnSupervisionsEventHandler(ByVal supervisions() As SupervisionService.Supervision)
    Public Event OnSupervisions As OnSupervisionsEventHandler

    Public Delegate Sub OnDevicesEventHandler(ByVal devices() As SupervisionService.Device)
    Public Event OnDevices As OnDevicesEventHandler

    Public Delegate Sub OnPhoneStaticState2EventHandler(ByVal EvtStaticState2 As PhoneService.PhoneStaticStateEvent2)
    Public Event OnPhoneStaticState2 As OnPhoneStaticState2EventHandler

    ''' <summary>
    ''' Raised when the event stream stops for any reason: end of stream, read error, request
    ''' failure in ProcessRequest or a system suspend.
    ''' </summary>
    Public Delegate Sub OnSoapEventLinkDownEventHandler()
    Public Event OnSoapEventLinkDown As OnSoapEventLinkDownEventHandler

#End Region ' Delegate & Events


#Region " IDisposable "

    ''' <summary>
    ''' Detaches the static PowerModeChanged handler added in the constructor. Without this, the
    ''' static event keeps the instance reachable. It also aborts the pending HTTP request, which
    ''' ends RespCallback's loop.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Try
            RemoveHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf Me.PowerModeChanged
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Removing power mode event handler")
            Try
                ' If no subscription was ever sent, myRequestState is Nothing and this access
                ' throws; the inner Catch only logs it, so Dispose(True) still runs.
                If Me.myRequestState.request IsNot Nothing Then
                    Me.myRequestState.request.Abort()
                End If
            Catch
                MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Exception occured whilst aborting web request in OtsSoapEvent.Dispose()")
            End Try

            Dispose(True)
            GC.SuppressFinalize(Me)
        Catch
        End Try
    End Sub

    ' Protected implementation of Dispose pattern. 
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' reqThread only posts the request and calls BeginGetResponse, then returns. The reading
        ' in RespCallback does not run on it, so stopping the stream relies on the request Abort
        ' in Dispose().
        If (disposing) Then
            If (Me.reqThread IsNot Nothing) Then
                Me.reqThread.Abort()
            End If
        End If
    End Sub

#End Region 'IDisposable

#Region " Properties "

    ''' <summary>
    ''' Endpoint read by ProcessRequest through initiator.m_strUrl. It must be set before
    ''' SendStartSubscribeAppMessage, because the request is created from it on the worker thread.
    ''' </summary>
    Public Property DestUrl() As String
        Get
            Return m_strUrl
        End Get
        Set(ByVal Value As String)
            m_strUrl = Value
        End Set
    End Property

    ''' <summary>
    ''' When Nothing, ProcessRequest sets the request Proxy to Nothing, which means a direct
    ''' connection rather than the default system proxy.
    ''' </summary>
    Public Property ProxySettings() As ValtaZa.Configuration.ProxySettings
        Get
            Return m_proxySettings
        End Get
        Set(ByVal Value As ValtaZa.Configuration.ProxySettings)
            m_proxySettings = Value
        End Set
    End Property

#End Region ' Properties

#Region " Method "

    ''' <summary>
    ''' This and the following Received methods only re-raise their argument as the matching event;
    ''' HandleXml calls them after deserializing each envelope.
    ''' </summary>
    Public Sub StartSubscribeAppResponseReceived(ByVal label As String, ByVal code As Integer, ByVal subscribeId As Long)
        RaiseEvent OnStartSubscribeAppResponse(label, code, subscribeId)
    End Sub

    Public Sub CallChangedStateEventReceived(ByVal EvtcallChangedState As PhoneService.callChangedEvent)
        RaiseEvent OnCallChangedState(EvtcallChangedState)
    End Sub

    Public Sub CallStateEventReceived(ByVal EvtcallState As PhoneService.CallEvent)
        RaiseEvent OnCallState(EvtcallState)
    End Sub

    Public Sub PhoneStaticStateReceived(ByVal EvtStaticState As PhoneService.PhoneStaticStateEvent)
        RaiseEvent OnPhoneStaticState(EvtStaticState)
    End Sub

    Public Sub NomadeStateReceived(ByVal EvtNomadeState As PhoneService.NomadeStateEvent)
        RaiseEvent OnNomadeState(EvtNomadeState)
    End Sub

    Public Sub PersonalAttendantStateReceived(ByVal EvtPersonalAttendantState As PhoneService.PersonalAttendantStateEvent)
        RaiseEvent OnPersonalAttendantState(EvtPersonalAttendantState)
    End Sub

    Public Sub UnanswdCallNotifReceived(ByVal EvtUnanswerCallNotif As PhoneService.UnansweredCallEvent)
        RaiseEvent OnUnanswdCallNotif(EvtUnanswerCallNotif)
    End Sub

    Public Sub MailNotifReceived(ByVal EvtMailNotif As MessagingService.MailNotifEvent)
        RaiseEvent OnMailNotif(EvtMailNotif)
    End Sub

    Public Sub MailBoxStateReceived(ByVal EvtMailBoxState As MessagingService.MailBoxStateEvent)
        RaiseEvent OnMailBoxState(EvtMailBoxState)
    End Sub

    Public Sub SupervisionsReceived(ByVal EvtSupervisions As SupervisionService.Supervision())
        RaiseEvent OnSupervisions(EvtSupervisions)
    End Sub

    Public Sub DevicesReceived(ByVal EvtDevices As SupervisionService.Device())
        RaiseEvent OnDevices(EvtDevices)
    End Sub

    Public Sub PhoneStaticState2Received(ByVal EvtStaticState2 As PhoneService.PhoneStaticStateEvent2)
        RaiseEvent OnPhoneStaticState2(EvtStaticState2)
    End Sub

    ''' <summary>
    ''' Called from RespCallback's Finally, from ProcessRequest on failure and from
    ''' PowerModeChanged, so one outage can raise the event more than once.
    ''' </summary>
    Public Sub SoapEventLinkDown()
        RaiseEvent OnSoapEventLinkDown()
    End Sub

    ''' <summary>
    ''' Sends the subscription asynchronously. The method returns before any network traffic, and
    ''' the server's answer arrives later as OnStartSubscribeAppResponse, followed by the pushed
    ''' events on the same HTTP response.
    ''' </summary>
    Public Sub SendStartSubscribeAppMessage(ByVal szApplicationId As String)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::SendStartSubscribeAppMessage")

        Dim soapEnvelope As SoapEnvelope = New SoapEnvelope
        Dim node_body As XmlElement = soapEnvelope.Body
        ' The request element is qualified with the tns prefix in the app namespace, while
        ' applicationId is put in the XML Schema instance namespace with no prefix.
        Dim node_startSubscribeApp As XmlElement = soapEnvelope.CreateElement("tns", "startSubscribeApp", "http://xmlapi.alcatel.com/app")
        Dim node_applicationId As XmlElement = soapEnvelope.CreateElement("applicationId", "http://www.w3.org/2001/XMLSchema-instance")
        node_startSubscribeApp.AppendChild(node_applicationId)
        node_body.AppendChild(node_startSubscribeApp)

        node_applicationId.InnerText = szApplicationId

        ' An empty string is sent as the SOAPAction header value; the envelope text is what
        ' ProcessRequest encodes as UTF-8 and POSTs.
        MakeSoapMessage(soapEnvelope.InnerXml, "")

        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::SendStartSubscribeAppMessage")
    End Sub

#Region " Web Respond "

    ''' <summary>
    ''' Runs when BeginGetResponse completes and then stays in a loop for as long as the response
    ''' stream delivers data. Three buffers work together: soapMessage collects the current envelope
    ''' text, it collects the current tag from '&lt;' to '&gt;', and increasingLinkStatus collects
    ''' line-feed, '0' and carriage-return characters.
    ''' </summary>
    Private Shared Sub RespCallback(ByVal asynchronousResult As IAsyncResult)
        Dim myRequestState As RequestState = Nothing
        Try
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::RespCallback")
            myRequestState = CType(asynchronousResult.AsyncState, RequestState)
            Dim request As HttpWebRequest = myRequestState.request
            ' If the connection or request failed, EndGetResponse throws a WebException. The outer
            ' Catch logs it and the Finally still raises link down.
            myRequestState.response = CType(request.EndGetResponse(asynchronousResult), HttpWebResponse)


            Dim responseStream As Stream = myRequestState.response.GetResponseStream()
            myRequestState.streamResponse = responseStream

            ' Characters are decoded as UTF-8, matching the charset declared on the request.
            Dim sr As New StreamReader(responseStream, System.Text.Encoding.UTF8)

            Dim charReceived As Char = Char.MinValue
            Dim soapStarted As Boolean = False

            charReceived = String.Empty
            soapStarted = False
            Dim soapMessage As New StringBuilder()
            Dim it As New StringBuilder()
            Dim increasingLinkStatus As New StringBuilder()
            ' The array has two slots, but each Read asks for one character, so the loop handles
            ' exactly one character per pass.
            Dim read() As Char = New Char(1) {}
            Dim count As Integer

            While True
                Try
                    count = sr.Read(read, 0, 1)

                    If count > 0 Then
                        charReceived = read(0)
                        If soapMessage IsNot Nothing AndAlso soapMessage.Length <> 0 Then
                            If Not soapMessage.Chars(0).Equals("<"c) Then
                                soapMessage.Length = 0
                            End If
                        End If


                        Select Case charReceived
                            Case "<"c
                                soapStarted = True
                            Case ">"c
                                it.Append(charReceived)
                                ' Only these two exact, case-sensitive closing tags end a message.
                                ' For example, reading "</soap:Envelope>" leaves it equal to that
                                ' string at the '>', so the accumulated envelope is dispatched;
                                ' any other prefix never triggers dispatch.
                                If String.Compare(it.ToString, "</SOAP-ENV:Envelope>") = 0 OrElse _
                                    String.Compare(it.ToString, "</soap:Envelope>") = 0 Then

                                    soapMessage.Append(charReceived)

                                    ' AnalyseEvent runs synchronously, so deserialization and all
                                    ' event handlers complete before the next character is read.
                                    myRequestState.initiator.AnalyseEvent(soapMessage.ToString())
                                    soapMessage.Length = 0
                                End If
                                soapStarted = False
                                it.Length = 0
                            ' Only these three characters are collected. When four have been
                            ' gathered and they differ from line-feed, '0', carriage return, line
                            ' feed, the buffer is emptied. The character still falls through to
                            ' soapMessage and it below.
                            Case ControlChars.Lf, "0"c, ControlChars.Cr
                                increasingLinkStatus.Append(charReceived)
                                If increasingLinkStatus.Length = (vbLf & "0" & vbCrLf).Length AndAlso (vbLf & "0" & vbCrLf).CompareTo(increasingLinkStatus.ToString()) <> 0 Then
                                    increasingLinkStatus.Length = 0
                                End If
                        End Select

                        soapMessage.Append(charReceived)

                        If soapStarted Then
                            it.Append(charReceived)
                        End If
                    Else
                        ' A zero count means the server closed the stream; the Finally then raises
                        ' link down.
                        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "OTSSoapEvent::RespCallback No byte received, Exit Event Loop")
                        sr.Close()
                        Exit While
                    End If
                Catch ex As WebException When ex.Status = WebExceptionStatus.RequestCanceled
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::RespCallback : Request Cancelled")
                    soapMessage.Length = 0
                    sr.Close()
                    Exit While
                Catch ex As ArgumentOutOfRangeException
                    soapMessage.Length = 0
                    sr.Close()
                    Exit While
                Catch ex As Exception
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::RespCallback exception occur: " & ex.ToString())
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::RespCallback, Exit Event Loop")
                    soapMessage.Length = 0
                    sr.Close()
                    Exit While
                End Try
            End While

        Catch ex As WebException
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::RespCallback exception occur: " & ex.ToString())
        Finally
            ' Runs on every exit path, including a normal end of stream, so a finished
            ' subscription is always reported as link down once initiator is set.
            If (myRequestState IsNot Nothing AndAlso myRequestState.initiator IsNot Nothing) Then
                myRequestState.initiator.SoapEventLinkDown()
            End If
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::RespCallback")
    End Sub

    ''' <summary>
    ''' Has the WaitOrTimerCallback signature. When the wait timed out, state must be the
    ''' HttpWebRequest; aborting it makes the pending response complete with RequestCanceled.
    ''' </summary>
    Private Shared Sub TimeoutCallback(ByVal state As Object, ByVal timedOut As Boolean)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::TimeoutCallback")

        If (timedOut) Then
            Dim request As HttpWebRequest = CType(state, HttpWebRequest)
            If (request IsNot Nothing) Then
                request.Abort()
            End If
        End If

        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::TimeoutCallback")
    End Sub

    ''' <summary>
    ''' Runs on reqThread. It posts the envelope held in myRequestState and starts the asynchronous
    ''' response, then the thread ends. Any failure before BeginGetResponse aborts the request and
    ''' reports link down.
    ''' </summary>
    Private Sub ProcessRequest()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::ProcessRequest")

        Dim requestHttpWeb As HttpWebRequest = Nothing

        Try

            ' These ServicePointManager settings are process-wide, so they also apply to every
            ' other HTTPS request in the AppDomain. The callback accepts a certificate only when
            ' there are no policy errors.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateCertificate)
            ' Without this, the body would wait for a 100-Continue reply before being sent.
            ' Disabling Nagle sends small writes immediately.
            System.Net.ServicePointManager.Expect100Continue = False
            System.Net.ServicePointManager.UseNagleAlgorithm = False

            ' initiator is always Me here (set in MakeSoapMessage), so this reads the same DestUrl
            ' field.
            requestHttpWeb = CType(System.Net.WebRequest.Create(myRequestState.initiator.m_strUrl), System.Net.HttpWebRequest)

            If Me.m_proxySettings IsNot Nothing Then
                requestHttpWeb.Proxy = m_proxySettings.Proxy
            Else
                requestHttpWeb.Proxy = Nothing
            End If
            ' A group name based on the current time keeps this connection out of the pool used by
            ' other requests. Two subscriptions started within the same second share a group.
            requestHttpWeb.ConnectionGroupName = "SoapEvent " & System.DateTime.Now.ToString()

            ' 120000 ms is two minutes. If no byte arrives on the response stream for that long,
            ' the read in RespCallback throws and the loop ends, so the server must send
            ' something, such as e_ping, more often than that.
            requestHttpWeb.ReadWriteTimeout = 120000
            requestHttpWeb.Method = "POST"
            requestHttpWeb.KeepAlive = True
            requestHttpWeb.Headers.Add("SOAPAction", myRequestState.soapAction)
            requestHttpWeb.ContentType = "text/xml; charset=utf-8"

            Dim Data() As Byte
            Dim PostStream As Stream

            Data = System.Text.Encoding.UTF8.GetBytes(myRequestState.soapEnv)
            ' ContentLength must be set before GetRequestStream, because the body is written in
            ' one block rather than chunked.
            requestHttpWeb.ContentLength = Data.Length
            PostStream = requestHttpWeb.GetRequestStream()

            ' POST
            PostStream.Write(Data, 0, Data.Length)
            PostStream.Close()

            ' The request is published only after the body is written. Until then, Dispose and
            ' PowerModeChanged find no request to abort.
            myRequestState.request = requestHttpWeb

            ' Returns at once; RespCallback receives myRequestState back through AsyncState on a
            ' thread-pool thread.
            Dim asyncResult As IAsyncResult = myRequestState.request.BeginGetResponse(New AsyncCallback(AddressOf RespCallback), myRequestState)

        Catch ex As Exception
            If (requestHttpWeb IsNot Nothing) Then
                requestHttpWeb.Abort()
            End If
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::ProcessRequest exception occur: " & ex.ToString())
            ' Raised on reqThread, so link-down handlers can run on this worker thread as well as
            ' on the response thread.
            SoapEventLinkDown()
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::ProcessRequest")
    End Sub

#End Region ' Web Respond


    ''' <summary>
    ''' Replaces myRequestState and reqThread for each call, then returns immediately. The returned
    ''' value is always the empty string, since the reply arrives only through RespCallback.
    ''' </summary>
    Private Function MakeSoapMessage(ByVal sSoapEnv As String, ByVal sSoapAction As String) As String
        Dim soapReply As String = String.Empty

        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::MakeSoapMessage")
        myRequestState = New RequestState
        myRequestState.initiator = Me

        myRequestState.soapEnv = sSoapEnv
        myRequestState.soapAction = sSoapAction
        ' A background thread does not keep the process alive if the application exits while the
        ' request is still being posted.
        reqThread = New System.Threading.Thread(AddressOf ProcessRequest)
        reqThread.IsBackground = True
        reqThread.Start()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::MakeSoapMessage")
        Return soapReply
    End Function

    ''' <summary>
    ''' Installed globally by ProcessRequest. It returns True only when SslPolicyErrors is None, so
    ''' a name mismatch or an untrusted chain rejects the connection.
    ''' </summary>
    Private Function ValidateCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Turns one envelope into a typed event. It strips the namespace prefix, lifts the wrapper
    ''' element's children into the Body, renames elements by text replacement so they match the
    ''' target types, and then deserializes with GetBodyObject. Every exception is logged and
    ''' swallowed, so a bad envelope does not stop the read loop.
    ''' </summary>
    Private Sub HandleXml(ByVal strXml As String)
        Try
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::HandleXml")
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Input Argument strXml: " & strXml)
            Try
                'Get SOAP Message Type
                Dim soapEnvelope As New SoapEnvelope

                soapEnvelope.LoadXml(strXml)

                Dim End_parser As Integer
                Dim Strings_Name As String

                ' Parser découpant une string du type : tns:e_callStateResponse
                Strings_Name = soapEnvelope.Body.FirstChild.Name
                ' For example, "tns:e_callStateResponse" splits into prefix "tns" and name
                ' "e_callStateResponse". A name with no colon skips the rewrite and is matched as
                ' it is.
                End_parser = Strings_Name.IndexOf(":"c)
                If (End_parser <> -1) Then
                    Dim namespace_args As String
                    namespace_args = Strings_Name.Substring(0, End_parser)
                    Strings_Name = Strings_Name.Remove(0, End_parser + 1)
                    ' Makes the prefixed namespace the default one, then deletes every "tns:"
                    ' occurrence. These are plain text replacements over the whole envelope,
                    ' element content included.
                    strXml = soapEnvelope.InnerXml.Replace("xmlns:" + namespace_args, "xmlns")
                    soapEnvelope.InnerXml = strXml.Replace(namespace_args & ":", "")
                End If

                'Deserialization
                'Avant de traiter la requete xml/soap, on enlève le wrapper <e_callStateResponse xmlns="http://xmlapi.alcatel.com/phone"> de la requete par ex.
                'pour traitement via WSE
                MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "OTSSoapEvent::HandleXml Soap Message deserialization")

                Dim bodyElC As XmlNode, bodyElP As XmlNode
                ' The wrapper element is removed and its children are moved into Body. AppendChild
                ' detaches each child from its old parent, so FirstChild advances until the
                ' wrapper is empty.
                bodyElP = soapEnvelope.Body.FirstChild
                soapEnvelope.Body.RemoveChild(bodyElP)

                'Recopie des elements (tous les fils Xml du element parent) dans le body du message.
                While bodyElP.FirstChild IsNot Nothing
                    bodyElC = bodyElP.FirstChild
                    soapEnvelope.Body.AppendChild(bodyElC)
                End While

                MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, Strings_Name)


                ' Names not listed here are ignored without any event or log beyond the name
                ' logged above.
                Select Case Strings_Name

                    Case "startSubscribeAppResponse"
                        ' Replaces every "result" substring, including inside text values, before
                        ' deserializing into StartSubscribeResult.
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("result", "StartSubscribeResult")
                        Dim msg As StartSubscribeResult = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.AppService.StartSubscribeResult"), "http://xmlapi.alcatel.com/app"), StartSubscribeResult)
                        StartSubscribeAppResponseReceived(msg.status.label, msg.status.code, msg.subscribeId)
                    Case "e_callChangeResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_callChange", "callChangedEvent")
                        Dim msg As PhoneService.callChangedEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.callChangedEvent"), "http://xmlapi.alcatel.com/phone"), PhoneService.callChangedEvent)
                        CallChangedStateEventReceived(msg)
                    Case "e_callStateResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_callState", "CallEvent")
                        ' Matching "item>" renames both the opening and closing tags of array
                        ' items, but only tags with no attributes.
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("item>", "Call>")
                        Dim msg As PhoneService.CallEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.CallEvent"), "http://xmlapi.alcatel.com/phone"), PhoneService.CallEvent)
                        CallStateEventReceived(msg)
                    Case "e_phoneStaticStateResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_phoneStaticState", "PhoneStaticStateEvent")
                        Dim msg As PhoneService.PhoneStaticStateEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.PhoneStaticStateEvent"), "http://xmlapi.alcatel.com/phone"), PhoneService.PhoneStaticStateEvent)
                        PhoneStaticStateReceived(msg)
                    Case "e_nomadeStateResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_nomadeState", "NomadeStateEvent")
                        Dim msg As PhoneService.NomadeStateEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.NomadeStateEvent"), "http://xmlapi.alcatel.com/phone"), PhoneService.NomadeStateEvent)
                        NomadeStateReceived(msg)
                    Case "e_personalAttendantStateResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_personalAttendantState", "PersonalAttendantStateEvent")
                        Dim msg As PhoneService.PersonalAttendantStateEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.PersonalAttendantStateEvent"), "http://xmlapi.alcatel.com/phone"), PhoneService.PersonalAttendantStateEvent)
                        PersonalAttendantStateReceived(msg)
                    Case "e_unanswdCallNotifResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_unanswdCallNotif", "UnansweredCallEvent")
                        Dim msg As PhoneService.UnansweredCallEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.UnansweredCallEvent"), "http://xmlapi.alcatel.com/phone"), PhoneService.UnansweredCallEvent)
                        UnanswdCallNotifReceived(msg)
                    Case "e_MailNotifResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_MailNotif", "MailNotifEvent")
                        Dim msg As MessagingService.MailNotifEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.MessagingService.MailNotifEvent"), "http://xmlapi.alcatel.com/messaging"), MessagingService.MailNotifEvent)
                        MailNotifReceived(msg)
                    Case "e_MailBoxStateResponse"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_MailBoxState", "MailBoxStateEvent")
                        Dim msg As MessagingService.MailBoxStateEvent = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.MessagingService.MailBoxStateEvent"), "http://xmlapi.alcatel.com/messaging"), MessagingService.MailBoxStateEvent)
                        MailBoxStateReceived(msg)
                    Case "e_SupervisionsResponse"
                        Dim StrBoucleTmp As String
                        StrBoucleTmp = soapEnvelope.InnerXml
                        ' Order matters: "e_Supervisions" must become "ArrayOfSupervision" first,
                        ' otherwise the next replacement would turn it into "e_Supervision".
                        StrBoucleTmp = StrBoucleTmp.Replace("e_Supervisions", "ArrayOfSupervision")
                        StrBoucleTmp = StrBoucleTmp.Replace("Supervisions", "Supervision")
                        Dim p1 As System.Reflection.PropertyInfo
                        ' For each non-primitive property of Supervision (String counts as
                        ' non-primitive), opening tags that start with that name get an empty
                        ' default namespace, so the serializer finds them as unqualified elements.
                        ' The match is by prefix, so longer tag names starting with the same text
                        ' are rewritten too.
                        For Each p1 In System.Type.GetType("ValtaZa.SupervisionService.Supervision").GetProperties()
                            If (Not p1.PropertyType.IsPrimitive) Then
                                StrBoucleTmp = StrBoucleTmp.Replace("<" & p1.Name, "<" & p1.Name & " xmlns=" & """" & """")
                            End If
                        Next
                        soapEnvelope.InnerXml = StrBoucleTmp

                        ' Special case: remove the xsi:type of staticState, avoiding inheritance problem when deserializing
                        Dim elem As XmlNode
                        ' Removes the attribute by its qualified name "xsi:type"; elements that
                        ' use another prefix for that namespace keep it.
                        For Each elem In soapEnvelope.GetElementsByTagName("staticState")
                            If (elem IsNot Nothing) Then
                                elem.Attributes.RemoveNamedItem("xsi:type")
                            End If
                        Next
                        ' Type.GetType with a bare name resolves only types in the calling
                        ' assembly or mscorlib, and returns Nothing otherwise.
                        Dim msg As SupervisionService.Supervision() = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.SupervisionService.Supervision[]"), "http://xmlapi.alcatel.com/supervision"), SupervisionService.Supervision())
                        SupervisionsReceived(msg)
                    Case "e_DevicesResponse"
                        Dim strBoucleDevices As String
                        strBoucleDevices = soapEnvelope.InnerXml
                        strBoucleDevices = strBoucleDevices.Replace("e_Devices", "ArrayOfDevice")
                        Dim p2 As System.Reflection.PropertyInfo
                        ' Unlike the Supervision case, only exact "<Name>" tags without attributes
                        ' get the empty namespace here.
                        For Each p2 In System.Type.GetType("ValtaZa.SupervisionService.Device").GetProperties()
                            If (Not p2.PropertyType.IsPrimitive) Then
                                strBoucleDevices = strBoucleDevices.Replace("<" & p2.Name & ">", "<" & p2.Name & " xmlns=" & """" & """" & ">")
                            End If
                        Next
                        soapEnvelope.InnerXml = strBoucleDevices

                        Dim msgDev As SupervisionService.Device() = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.SupervisionService.Device[]"), "http://xmlapi.alcatel.com/supervision"), SupervisionService.Device())
                        DevicesReceived(msgDev)
                    Case "e_phoneStaticState2Response"
                        soapEnvelope.InnerXml = soapEnvelope.InnerXml.Replace("e_phoneStaticState2", "PhoneStaticStateEvent2")
                        Dim msg As PhoneService.PhoneStaticStateEvent2 = CType(soapEnvelope.GetBodyObject(System.Type.GetType("ValtaZa.PhoneService.PhoneStaticStateEvent2"), "http://xmlapi.alcatel.com/phone"), PhoneService.PhoneStaticStateEvent2)
                        PhoneStaticState2Received(msg)
                    ' No event is raised. Its only effect is that its bytes reset the two-minute
                    ' read timeout set in ProcessRequest.
                    Case "e_ping"
                        'Si on recoit le message e_ping, c'est de simplement pour mieux maintenir la connexion avec le PS.
                        'Ce message est envoyé par le serveur toutes les X minutes (paramétrable) où H s'il n'a rien envoyé de c
                        'ôté la-bas vers nous. 

                End Select
            Catch ex As Exception
                ' A deserialization or cast failure ends only this envelope; RespCallback keeps
                ' reading the next one.
                MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::HandleXml exception occur: " & ex.ToString())
            End Try
        Catch ex1 As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Error, TorviRen.Category.Protocol, "OTSSoapEvent::HandleXml exception occur: " & ex1.ToString())
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::HandleXml")
    End Sub

    ''' <summary>
    ''' Passes everything from the first '&lt;' onward to HandleXml. For example, "xx&lt;a/&gt;"
    ''' becomes "&lt;a/&gt;". Text with no '&lt;' is dropped without any call.
    ''' </summary>
    Private Sub AnalyseEvent(ByVal strHttpResponse As String)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Begin Sub OTSSoapEvent::AnalyseEvent")

        Dim indexServer As Integer = -1
        Dim strHeader As String = String.Copy("")

        indexServer = strHttpResponse.IndexOf("<", 0, strHttpResponse.Length)

        If (indexServer <> -1) Then
            'Extraction du body
            strHeader = strHttpResponse.Substring(indexServer, strHttpResponse.Length - indexServer)

            'On transfert le body (header inclu)  du msg recu aux buffers
            HandleXml(strHeader)

        End If
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "End Sub OTSSoapEvent::AnalyseEvent")
    End Sub

#Region " Variables "
    ''' <summary>
    ''' Read by ProcessRequest on the worker thread through initiator.
    ''' </summary>
    Private m_strUrl As String
    Private m_proxySettings As Configuration.ProxySettings
    Private m_proxy As WebProxy
    ''' <summary>
    ''' Replaced by each MakeSoapMessage call and read from other threads by Dispose and
    ''' PowerModeChanged to abort the current request.
    ''' </summary>
    Private myRequestState As RequestState
    Private reqThread As System.Threading.Thread
#End Region ' Variables

#Region " Constructor "

    ''' <summary>
    ''' Subscribes to a static system event; the instance stays reachable from it until Dispose
    ''' removes the handler.
    ''' </summary>
    Public Sub New()
        AddHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf Me.PowerModeChanged
        MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Adding power mode event handler")
    End Sub

#End Region ' Constructor

#Region " Private Funtions "

    ''' <summary>
    ''' On Suspend, it reports link down, aborts the request and then blocks the calling thread for
    ''' 5000 ms. The abort makes RespCallback's Finally report link down again, so subscribers can
    ''' see OnSoapEventLinkDown twice. Resume only logs, and nothing here reopens the event stream.
    ''' </summary>
    Public Sub PowerModeChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)

        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Resuming power at " & System.DateTime.Now.ToString())
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            SoapEventLinkDown()
            If Me.myRequestState IsNot Nothing AndAlso Me.myRequestState.request IsNot Nothing Then
                Me.myRequestState.request.Abort()
            End If
            ' Sleeps on the thread that delivered the power event, delaying other handlers of that
            ' event by five seconds.
            System.Threading.Thread.Sleep(5000)

            MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Debug, TorviRen.Category.Comm, "Suspending power" & System.DateTime.Now.ToString())
        End If
    End Sub
#End Region

#End Region ' Method

End Class
