Namespace MessagingService

    ''' <summary>
    ''' Client of the XmlMessaging service (RPC/encoded, as the other XML services): the voicemail
    ''' operations XMLServices calls. Each reply's value is its result part.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlMessagingServiceSoap", [Namespace]:="http://xmlapi.alcatel.com/messaging")>  _
    Public Class XmlMessagingService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The base constructor leaves the protocol settings at their library defaults, so only the
        ''' endpoint is set here; Timeout, Credentials and Proxy keep whatever the caller assigns
        ''' afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Every call below posts to whatever Url holds at that moment, so a caller reaching a
            ' server other than the local one must assign Url after construction and before the
            ' first call.
            Me.Url = "http://localhost/services/xmlsrv/services/XmlMessaging"
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("login", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function login(ByVal password As String, ByVal number As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexSessionResult
            ' Invoke finds this method's SOAP settings by the name string, so "login" must stay
            ' equal to the method name. The array is positional: password goes out first and
            ' number second, and results(0) is the value read from the "result" element.
            Return CType(Me.Invoke("login", New Object() {password, number})(0), RallarexSessionResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("logout", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Sub logout(ByVal sessionId As String)
            ' logout returns nothing, so the result array from Invoke is dropped. A SOAP fault or
            ' transport error still reaches the caller as an exception, because Invoke throws
            ' rather than returning a status.
            Me.Invoke("logout", New Object() {sessionId})
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("subscribe", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function subscribe(ByVal invoke As SubscribeInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            ' Visual Basic names ignore case, so inside this body the parameter invoke hides the
            ' inherited Invoke method. The call must therefore stay qualified with Me, and
            ' removing that prefix would make it refer to the parameter.
            Return CType(Me.Invoke("subscribe", New Object() {invoke})(0), RallarexStatus)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("unsubscribe", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function unsubscribe(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Return CType(Me.Invoke("unsubscribe", New Object() {sessionId})(0), RallarexStatus)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("append", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function append(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            ' Invoke blocks the calling thread until the reply arrives or the protocol's Timeout
            ' expires. The IMResult then comes back through a plain CType from results(0).
            Return CType(Me.Invoke("append", New Object() {sessionId})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("cancel", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function cancel(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            ' cancel, append, stop, hangup and getStatus share this exact shape: a single
            ' sessionId goes out, and an IMResult from "result" comes back.
            Return CType(Me.Invoke("cancel", New Object() {sessionId})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("forward", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function forward(ByVal sessionId As String, ByVal phoneNumber As String, ByVal messageId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            ' All three arguments are Strings, so swapping phoneNumber and messageId still
            ' compiles but sends each value in the other's position. The order in the array must
            ' follow the parameter list.
            Return CType(Me.Invoke("forward", New Object() {sessionId, phoneNumber, messageId})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("forwardNoHeader", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function forwardNoHeader(ByVal sessionId As String, ByVal messageId As String, ByVal destinations() As IMDestination, ByVal headers As IMSendHeaders) As <System.Xml.Serialization.SoapElementAttribute("result")> IMForwardNoHeaderResult
            ' The argument order differs from forward: messageId comes second, followed by the
            ' destinations array and the headers object, and there is no phoneNumber. The reply
            ' has its own IMForwardNoHeaderResult type.
            Return CType(Me.Invoke("forwardNoHeader", New Object() {sessionId, messageId, destinations, headers})(0), IMForwardNoHeaderResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("pause", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function pause(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMPauseResult
            ' pause, fastbackward and fastforward each return their own result type. A caller
            ' switching between them cannot reuse one variable type for the replies.
            Return CType(Me.Invoke("pause", New Object() {sessionId})(0), IMPauseResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("play", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function play(ByVal sessionId As String, ByVal phoneNumber As String, ByVal messageId As String, ByVal messageUrl As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMPlayResult
            ' Four Strings are sent by position: sessionId, phoneNumber, messageId, then
            ' messageUrl. A call such as play(s, "5000", id, Nothing) passes Nothing on to the
            ' serializer in the fourth slot.
            Return CType(Me.Invoke("play", New Object() {sessionId, phoneNumber, messageId, messageUrl})(0), IMPlayResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("record", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function record(ByVal sessionId As String, ByVal phoneNumber As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            ' record takes the same sessionId and phoneNumber pair as the front of play, but it
            ' returns a plain IMResult.
            Return CType(Me.Invoke("record", New Object() {sessionId, phoneNumber})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("send", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function [send](ByVal sessionId As String, ByVal destinations() As IMDestination, ByVal headers As IMSendHeaders) As <System.Xml.Serialization.SoapElementAttribute("result")> IMSendResult
            ' The element name on the wire comes from the attribute string "send", not from the
            ' bracketed method name. destinations is an array that the serializer writes as one
            ' SOAP-encoded array.
            Return CType(Me.Invoke("send", New Object() {sessionId, destinations, headers})(0), IMSendResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("stop", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function [stop](ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            ' The brackets are needed because Stop is a Visual Basic keyword. The operation sent
            ' is still "stop", as fixed by the attribute.
            Return CType(Me.Invoke("stop", New Object() {sessionId})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("fastbackward", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function fastbackward(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMFastBackwardResult
            Return CType(Me.Invoke("fastbackward", New Object() {sessionId})(0), IMFastBackwardResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("callback", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function callback(ByVal sessionId As String, ByVal phoneNumber As String, ByVal messageId As String, ByVal blocking As Boolean) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            ' blocking is boxed into the Object array and written as a boolean in the fourth
            ' position. It must stay after messageId to match the parameter list.
            Return CType(Me.Invoke("callback", New Object() {sessionId, phoneNumber, messageId, blocking})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("fastforward", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function fastforward(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMFastForwardResult
            Return CType(Me.Invoke("fastforward", New Object() {sessionId})(0), IMFastForwardResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("modifyVoiceMail", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function modifyVoiceMail(ByVal invoke As ModifyVoiceMail) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            ' The parameter named invoke hides Invoke here too, so the Me qualifier must be kept,
            ' as in subscribe, setMailBox and notifyVoiceMail.
            Return CType(Me.Invoke("modifyVoiceMail", New Object() {invoke})(0), RallarexStatus)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("hangup", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function hangup(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            Return CType(Me.Invoke("hangup", New Object() {sessionId})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteAllMessages", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Sub deleteAllMessages(ByVal sessionId As String)
            ' The reply of deleteAllMessages is discarded like that of logout. Only an exception
            ' signals that the call failed.
            Me.Invoke("deleteAllMessages", New Object() {sessionId})
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("deleteMessages", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Sub deleteMessages(ByVal sessionId As String, ByVal messageIds() As String)
            ' messageIds is sent as one encoded array in the second position. The method returns
            ' nothing, so the reply never confirms how many messages were deleted.
            Me.Invoke("deleteMessages", New Object() {sessionId, messageIds})
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCapabilities", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getCapabilities(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMCapabilities
            Return CType(Me.Invoke("getCapabilities", New Object() {sessionId})(0), IMCapabilities)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getCounters", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getCounters(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMMsgCounters
            ' getCounters and loadMessages both return IMMsgCounters, so code that reads counters
            ' can take either reply.
            Return CType(Me.Invoke("getCounters", New Object() {sessionId})(0), IMMsgCounters)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getDraftUrl", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getDraftUrl(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMGetResult
            Return CType(Me.Invoke("getDraftUrl", New Object() {sessionId})(0), IMGetResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getMessages", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getMessages(ByVal sessionId As String, ByVal index As Integer, ByVal nbItems As Integer) As <System.Xml.Serialization.SoapElementAttribute("result")> IMMsgHeader()
            ' index and nbItems are boxed Integers and are sent in that order after sessionId. If
            ' results(0) is Nothing, CType yields Nothing rather than an empty array, so check the
            ' value before iterating over it.
            Return CType(Me.Invoke("getMessages", New Object() {sessionId, index, nbItems})(0), IMMsgHeader())
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getMessageUrl", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getMessageUrl(ByVal sessionId As String, ByVal messageId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> String()
            ' The reply is a String array, not a single URL. As with getMessages, an absent result
            ' becomes Nothing after the CType.
            Return CType(Me.Invoke("getMessageUrl", New Object() {sessionId, messageId})(0), String())
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getStatus", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getStatus(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> IMResult
            Return CType(Me.Invoke("getStatus", New Object() {sessionId})(0), IMResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("loadMessages", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function loadMessages(ByVal sessionId As String, ByVal filters() As IMMsgType) As <System.Xml.Serialization.SoapElementAttribute("result")> IMMsgCounters
            ' filters is an array of IMMsgType values, sent in the second position. The counters
            ' come back in the same reply, so no separate getCounters call is needed afterwards.
            Return CType(Me.Invoke("loadMessages", New Object() {sessionId, filters})(0), IMMsgCounters)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("getMailBox", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function getMailBox(ByVal sessionId As String) As <System.Xml.Serialization.SoapElementAttribute("result")> GetMailBoxResult
            ' getMailBox takes only the session and returns GetMailBoxResult. Its counterpart
            ' setMailBox takes a whole SetMailBoxInvoke object in place of a sessionId.
            Return CType(Me.Invoke("getMailBox", New Object() {sessionId})(0), GetMailBoxResult)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("setMailBox", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function setMailBox(ByVal invoke As SetMailBoxInvoke) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            Return CType(Me.Invoke("setMailBox", New Object() {invoke})(0), RallarexStatus)
        End Function

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("notifyVoiceMail", RequestNamespace:="http://xmlapi.alcatel.com/messaging", ResponseNamespace:="http://xmlapi.alcatel.com/messaging")>  _
        Public Function notifyVoiceMail(ByVal invoke As NotifyVoiceMail) As <System.Xml.Serialization.SoapElementAttribute("result")> RallarexStatus
            ' Like subscribe and modifyVoiceMail, this call sends one request object and returns
            ' only a RallarexStatus, so any detail of the outcome has to be read from that status.
            Return CType(Me.Invoke("notifyVoiceMail", New Object() {invoke})(0), RallarexStatus)
        End Function
    End Class
End Namespace
