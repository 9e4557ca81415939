' Wraps a phone web service as a SOAP client: the class inherits SoapHttpClientProtocol, which
' sends the HTTP requests and serializes the XML, and adds a default endpoint, credential handling
' and a completion event per remote operation. SoapInclude attributes register CallLogElt,
' ItemMod, Key, PhoneBookElt, CallInfo and Call with the XML serializer so their instances can
' travel in SOAP-encoded messages. The constructor and the shadowed Url and UseDefaultCredentials
' properties share the useDefaultCredentialsSetExplicitly flag, which decides whether a later Url
' change may switch default credentials off. Option Strict Off permits late binding and implicit
' narrowing conversions throughout.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlPhoneServiceSoap", [Namespace]:="http://xmlapi.alcatel.com/phone"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(CallLogElt)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(ItemMod)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(Key)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(PhoneBookElt)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(CallInfo)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType([Call]))>  _
    Partial Public Class XmlPhoneService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each remote operation, from login down to getRecordState, gets one field of type
        ''' SendOrPostCallback, the delegate a SynchronizationContext posts, which takes a single
        ''' Object state argument. The constructor assigns none of these fields, so each starts as
        ''' Nothing.
        ''' </summary>
        Private loginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private logoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private subscribeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private unsubscribeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPhoneCapabilitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTelephonyCapabilitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private changePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private nomadLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private nomadLogoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCallLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getNbUnansweredCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private modifyCallLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteCallLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteAllCallLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private notifyCallLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSDKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private createSDKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private modifySDKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteSDKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPhoneBookOperationCompleted As System.Threading.SendOrPostCallback
        
        Private activateForwardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelForwardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStaticStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getNomadicStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private activateDynamicRoutingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelDynamicRoutingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDynamicRoutingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private activateDoNotDisturbOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelDoNotDisturbOperationCompleted As System.Threading.SendOrPostCallback
        
        Private makeCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private takeCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private takeCurrentCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private clearCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private clearCurrentCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private conferenceCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private conferenceCurrentCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private transferCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private transferCurrentCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private holdCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private holdCurrentCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private sendDTMFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private invokeCallBackDuringCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private blindTransferCurrentCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private reconnectCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private invokeIntrudeDuringCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deflectCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pickupCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private groupPickupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCallInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCallCapabilitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCurrentCallCapabilitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCallStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDeviceStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPhoneSetProgrammingCapabilitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setForwardStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setDoNotDisturbStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private activatePersonalAttendantOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelPersonalAttendantOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPersonalAttendantOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setPersonalAttendantOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The e_ fields, named as they stand, have the same type as the fields above and are
        ''' likewise left as Nothing by the constructor.
        ''' </summary>
        Private e_callStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_phoneStaticStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_phoneStaticState2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_nomadeStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_personalAttendantStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_unanswdCallNotifOperationCompleted As System.Threading.SendOrPostCallback
        
        Private e_callChangeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCallRecordCapabilitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private startRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private stopRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pauseRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private continueRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getRecordStateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds True once a caller has assigned UseDefaultCredentials through the shadowed
        ''' property, or when the constructor found that the endpoint is not a local file-system
        ''' service. While it is False, the Url setter may still turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' VB requires the base constructor call to be the first statement, so the inherited
            ' protocol is initialized before Url and credentials are touched.
            MyBase.New
            ' The default endpoint is port 8080 on the local machine. To reach another server,
            ' callers assign Url afterwards, which runs the shadowed setter below when they hold
            ' the proxy as an XmlPhoneService.
            Me.Url = "http://localhost:8080/services/XmlPhone"
            ' IsLocalFileSystemWebService is the inherited check for whether the URL names a web
            ' service served from the local file system. Default credentials are switched on
            ' automatically only when it returns True.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, which
                ' also sets useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                ' This line must come after the one above because it undoes the True that the
                ' setter wrote, so the credentials chosen here count as a default the Url setter
                ' may still revoke. If the two lines were swapped, the flag would end up True and
                ' default credentials would stay on even after the proxy moves to a remote URL.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local default endpoint marks the credential choice as settled. The Url
                ' setter's condition then fails on its second test, so later Url changes leave
                ' UseDefaultCredentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property rather than overriding it. This logic therefore runs
        ''' only when the proxy is used through an XmlPhoneService reference; through a
        ''' SoapHttpClientProtocol reference, the base Url is read and written directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' MyBase.Url still holds the old address here, because the new value is stored
                ' only afterwards. Default credentials are dropped only when all three tests hold:
                ' the old URL was a local file-system service, no caller set the credentials
                ' explicitly, and the new URL is not local. For example, a proxy built against a
                ' local service (flag False, credentials True) that is then given a remote URL
                ' ends with credentials False. If the caller had assigned UseDefaultCredentials =
                ' True first, the flag would be True and the credentials would stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The write goes through MyBase so the shadowed setter does not run and the
                    ' flag stays False. Writing through Me would record this automatic change as
                    ' an explicit choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored whether or not the credential test above changed anything,
                ' and the base class uses it as the endpoint for requests.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property is shadowed for the same reason as Url: only assignments made through an
        ''' XmlPhoneService reference reach this setter and update the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, True or False, counts as explicit. After it, the Url setter's
                ' condition fails and the credential setting is left as the caller chose, unless
                ' the flag is cleared again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event loginCompleted As loginCompletedEventHandler
        
        '''<remarks/>
        Public Event logoutCompleted As logoutCompletedEventHandler
        
        '''<remarks/>
        Public Event subscribeCompleted As subscribeCompletedEventHandler
        
        '''<remarks/>
        Public Event unsubscribeCompleted As unsubscribeCompletedEventHandler
        
        '''<remarks/>
        Public Event getPhoneCapabilitiesCompleted As getPhoneCapabilitiesCompletedEventHandler
        
        '''<remarks/>
        Public Event getTelephonyCapabilitiesCompleted As getTelephonyCapabilitiesCompletedEventHandler
        
        '''<remarks/>
        Public Event changePasswordCompleted As changePasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event nomadLoginCompleted As nomadLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event nomadLogoutCompleted As nomadLogoutCompletedEventHandler
        
        '''<remarks/>
        Public Event getCallLogCompleted As getCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event getNbUnansweredCallCompleted As getNbUnansweredCallCompletedEventHandler
        
        '''<remarks/>
        Public Event modifyCallLogCompleted As modifyCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteCallLogCompleted As deleteCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteAllCallLogCompleted As deleteAllCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event notifyCallLogCompleted As notifyCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event getSDKCompleted As getSDKCompletedEventHandler
        
        '''<remarks/>
        Public Event createSDKCompleted As createSDKCompletedEventHandler
        
        '''<remarks/>
        Public Event modifySDKCompleted As modifySDKCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteSDKCompleted As deleteSDKCompletedEventHandler
        
        '''<remarks/>
        Public Event getPhoneBookCompleted As getPhoneBookCompletedEventHandler
        
        '''<remarks/>
        Public Event activateForwardCompleted As activateForwardCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelForwardCompleted As cancelForwardCompletedEventHandler
        
        '''<remarks/>
        Public Event getStaticStateCompleted As getStaticStateCompletedEventHandler
        
        '''<remarks/>
        Public Event getNomadicStateCompleted As getNomadicStateCompletedEventHandler
        
        '''<remarks/>
        Public Event activateDynamicRoutingCompleted As activateDynamicRoutingCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelDynamicRoutingCompleted As cancelDynamicRoutingCompletedEventHandler
        
        '''<remarks/>
        Public Event getDynamicRoutingCompleted As getDynamicRoutingCompletedEventHandler
        
        '''<remarks/>
        Public Event activateDoNotDisturbCompleted As activateDoNotDisturbCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelDoNotDisturbCompleted As cancelDoNotDisturbCompletedEventHandler
        
        '''<remarks/>
        Public Event makeCallCompleted As makeCallCompletedEventHandler
        
        '''<remarks/>
        Public Event takeCallCompleted As takeCallCompletedEventHandler
        
        '''<remarks/>
        Public Event takeCurrentCallCompleted As takeCurrentCallCompletedEventHandler
        
        '''<remarks/>
        Public Event clearCallCompleted As clearCallCompletedEventHandler
        
        '''<remarks/>
        Public Event clearCurrentCallCompleted As clearCurrentCallCompletedEventHandler
        
        '''<remarks/>
        Public Event conferenceCallCompleted As conferenceCallCompletedEventHandler
        
        '''<remarks/>
        Public Event conferenceCurrentCallCompleted As conferenceCurrentCallCompletedEventHandler
        
        '''<remarks/>
        Public Event transferCallCompleted As transferCallCompletedEventHandler
        
    End Class
    
End Namespace
