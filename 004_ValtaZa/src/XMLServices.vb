' Combines five XML web service proxies (application, OXO, phone, messaging and supervision)
' behind one object that shares their proxy settings, timeout, host and port settings, and session
' identifiers. The constructor first sets process-wide HTTP options, then initializes every proxy
' with the same ProxySettings instance. Login hands off to the phone login, while Logout stops the
' event subscription before logging out of messaging and then phone. Event reception starts by
' sending a subscribe request through an OtsSoapEvent aimed at the event URL. The subscribe ID
' arrives later in a response handler, and the stop path needs that ID to cancel the subscription
' and reset all subscription state.
Imports ValtaZa.PhoneService
Imports ValtaZa.MessagingService
Imports ValtaZa.SupervisionService
Imports ValtaZa.OxoService
Imports ValtaZa.AppService
Imports ValtaZa.Configuration

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class XMLServices
	Private m_AppService As XmlAppService
	Private m_OxoService As XmlOxoService
	Private m_PhoneService As XmlPhoneService
	Private m_MessagingService As XmlMessagingService
	Private m_SupervisionService As XmlSupervisionService

	Private WithEvents m_ProxySettings As ProxySettings

	''' <summary>
	''' Points back to this same instance through WithEvents, so Handles clauses that name this
	''' field can react to the private change and subscription events that this class raises.
	''' </summary>
	Private WithEvents m_InstanceOnMe As XMLServices

	Private m_UserLogin As String
	Private m_Password As String
	Private m_bIsSecure As Boolean

	'application
	Private Event OnHostNameChange(ByVal hostname As String)
	Private m_HostName As String = "localhost"

	Private Event OnPortChange(ByVal port As String)
	Private m_Port As String = "80"

	Private Event OnPortTypeChange(ByVal type As Integer)
	''' <summary>
	''' Selects the URL scheme in SetAddress: 0 gives http, and any other value gives https.
	''' </summary>
	Private m_PortType As Integer = 0

	Private Event OnEvtPortChange(ByVal port As String)
	Private m_EvtPort As String = "80"

	Private Event OnEvtPortTypeChange(ByVal type As Integer)
	Private m_EvtPortType As Integer = 0

	Private m_SessionID As String
	Private m_VMSessionID As String

	Private Const Http As String = "http://"
	Private Const Https As String = "https://"
	Private Const BaseAddress As String = "/services/"
	Private Const FrameworkBaseAddress As String = "/services/xmlsrv/services/"
	Private Const ConventionalHttpPort As String = ":80"
	Private Const DirectPort As String = ":8892"

	''' <summary>OTS SOAP Events management</summary>
	Private WithEvents m_soapEvent As OtsSoapEvent
	''' <summary>
	''' A value of -1 means no active event subscription. OnStartSubscribeAppResponse sets the real
	''' ID, and EventStopSubscribe puts -1 back.
	''' </summary>
	Private m_EventSubscribeID As Long = -1

	''' <summary>RallarexSubscriber Event: Subscribe and Unsubscribe Response</summary>
	Private Event OnSubscription(ByVal SubscribeID As Long)
	Private Event OnUnSubscription()

	''' <summary>XmlPhone Event: Subscribe and Unsubscribe Response</summary>
	Public Event PhoneEventSubscribed()
	Public Event MessagingEventSubscribed()
	Public Event PhoneEventUnSubscribed()
	Public Event MessagingEventUnSubscribed()

	Public Event MonitoringStop()
	Private m_EvtStopRequested As Boolean = False

	Private m_bIsPhoneServiceLogged As Boolean = False
	Private m_PhoneEventSubscriptionDone As Boolean = False

	Private Shared m_SoapEventLinkDownTriggerEvt As New System.Threading.ManualResetEvent(False)
	Private m_LinkDownTask As TaskInfo
	Private m_MonitoringStopTriggerEvt As New System.Threading.AutoResetEvent(False)

	Private m_bIsMessagingServiceLogged As Boolean = False
	Private m_VMPassword As String = ""
	Private m_VMNumber As String = ""
	Private m_MessagingEventSubscriptionDone As Boolean = False

	Public Sub New()
		Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "XmlService instance creation")
		m_InstanceOnMe = Me

		m_SessionID = ""
		m_VMSessionID = ""

		' These ServicePointManager settings apply to the whole process, so they also change every
		' other HTTP client in the application, not just these proxies.
		System.Net.ServicePointManager.DefaultConnectionLimit = 10
		System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate
		System.Net.ServicePointManager.Expect100Continue = False
		'AOC-6227 using nagling to false improve performance
		System.Net.ServicePointManager.UseNagleAlgorithm = False

		m_ProxySettings = New ProxySettings()

		InitializeAppService(m_ProxySettings)
		InitializePhoneService(m_ProxySettings)
		InitializeMessagingService(m_ProxySettings)
		InitializeOxoService(m_ProxySettings)
		InitializeSupervisionService(m_ProxySettings)
	End Sub

	''' <summary>
	''' Accepts a server certificate only when the TLS validation reported no policy errors at all.
	''' </summary>
	Private Function ValidateCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
		Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
	End Function

	''' <summary>
	''' Logs out only while a subscribe ID is held, then calls Unregister with Nothing on the
	''' link-down task's Handle when one exists.
	''' </summary>
	Private Sub Terminate()
		If (m_EventSubscribeID <> -1) Then
			Logout()
		End If

		If m_LinkDownTask IsNot Nothing Then
			If m_LinkDownTask.Handle IsNot Nothing Then
				m_LinkDownTask.Handle.Unregister(Nothing)
			End If
		End If
	End Sub


	Public Property UserLogin() As String
		Get
			Return m_UserLogin
		End Get
		Set(ByVal Value As String)
			m_UserLogin = Value
		End Set
	End Property

	Public Property Password() As String
		Get
			Return m_Password
		End Get
		Set(ByVal Value As String)
			m_Password = Value
		End Set
	End Property

	Public Property IsSecure() As Boolean
		Get
			Return m_bIsSecure
		End Get
		Set(ByVal Value As Boolean)
			m_bIsSecure = Value
		End Set
	End Property

	''' <summary>
	''' Assigning this raises the private OnHostNameChange event. The new host is used the next time
	''' SetAddress or SetEvtAddress builds a URL.
	''' </summary>
	Public Property Hostname() As String
		Get
			Return m_HostName
		End Get
		Set(ByVal Value As String)
			m_HostName = Value
			RaiseEvent OnHostNameChange(m_HostName)
		End Set
	End Property
	Public Property Port() As String
		Get
			Return m_Port
		End Get
		Set(ByVal Value As String)
			m_Port = Value
			RaiseEvent OnPortChange(m_Port)
		End Set
	End Property
	Public Property PortType() As Integer
		Get
			Return m_PortType
		End Get
		Set(ByVal Value As Integer)
			m_PortType = Value
			RaiseEvent OnPortTypeChange(m_PortType)
		End Set
	End Property

	Public Property EvtPort() As String
		Get
			Return m_EvtPort
		End Get
		Set(ByVal Value As String)
			m_EvtPort = Value
			RaiseEvent OnEvtPortChange(m_EvtPort)
		End Set
	End Property
	Public Property EvtPortType() As Integer
		Get
			Return m_EvtPortType
		End Get
		Set(ByVal Value As Integer)
			m_EvtPortType = Value
			RaiseEvent OnEvtPortTypeChange(m_EvtPortType)
		End Set
	End Property

	Public Property SessionID() As String
		Get
			Return m_SessionID
		End Get
		Set(ByVal Value As String)
			m_SessionID = Value
		End Set
	End Property

	Public Property VMSessionID() As String
		Get
			Return m_VMSessionID
		End Get
		Set(ByVal Value As String)
			m_VMSessionID = Value
		End Set
	End Property

	Public Function Login() As Boolean
		' Replaces a Nothing session ID with an empty string before the phone login runs.
		If Me.SessionID Is Nothing Then
			Me.SessionID = ""
		End If
		Return PhoneLogin()
	End Function

	''' <summary>
	''' The getter reads only the application service. The setter copies the value to all five
	''' proxies, so they stay in step only when the timeout is set through this property.
	''' </summary>
	Public Property TimeoutMs() As Integer
		Get
			Return m_AppService.Timeout
		End Get
		Set(ByVal _timeout As Integer)
			m_AppService.Timeout = _timeout
			m_OxoService.Timeout = _timeout
			m_PhoneService.Timeout = _timeout
			m_MessagingService.Timeout = _timeout
			m_SupervisionService.Timeout = _timeout
		End Set
	End Property

	''' <summary>
	''' Stops the event subscription first, while the subscribe ID is still held, then logs out of
	''' messaging and then phone. It returns False no matter what happens.
	''' </summary>
	Public Function Logout() As Boolean
		EventStopSubscribe()
		MessagingLogout()
		PhoneLogout()
		Return False
	End Function

	Private Function SetAddress() As String
		Dim _address As String = String.Empty
		Dim _PortString As String
		Select Case m_Port
			Case "0"
				_PortString = String.Empty
				' Writes the field directly, so changing the type here does not raise
				' OnPortTypeChange.
				m_PortType = 1
			Case "80"
				_PortString = String.Empty
				m_PortType = 0
			Case Else
				_PortString = ":" & m_Port
		End Select
		If (m_PortType = 0) Then
			_address = Http & Hostname & _PortString & FrameworkBaseAddress
		Else
			_address = Https & Hostname & _PortString & FrameworkBaseAddress
		End If
		Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "Using URL: " & _address)
		Return _address
	End Function

	''' <summary>
	''' Follows the same rules as SetAddress but uses EvtPort and EvtPortType. The host and base
	''' path are the same, so events can use their own port and scheme.
	''' </summary>
	Private Function SetEvtAddress() As String
		Dim _address As String = String.Empty
		Dim _PortString As String
		Select Case m_EvtPort
			Case "0"
				_PortString = String.Empty
				m_EvtPortType = 1
			Case "80"
				_PortString = String.Empty
				m_EvtPortType = 0
			Case Else
				_PortString = ":" & m_EvtPort
		End Select
		If (m_EvtPortType = 0) Then
			_address = Http & Hostname & _PortString & FrameworkBaseAddress
		Else
			_address = Https & Hostname & _PortString & FrameworkBaseAddress
		End If
		Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "Using Event URL: " & _address)
		Return _address
	End Function

#Region "Subscriber Methods"

	''' <summary>
	''' To start asynchronous events reception
	''' </summary>
	Private Sub EventStartSubscribe()
		Try
			' Acts only when neither a subscribe ID nor a SOAP event object exists, so repeated
			' calls do nothing while a subscription is pending or active.
			If ((m_EventSubscribeID = -1) AndAlso (m_soapEvent Is Nothing)) Then
				Me.m_EvtStopRequested = False

				m_soapEvent = New OtsSoapEvent() 'Soap Event initialization
				' The event endpoint is the event base URL followed by "XmlApp".
				m_soapEvent.DestUrl = SetEvtAddress() & "XmlApp"
				' AOC-13453 : 6629 UnReachable Gateway Error
				m_soapEvent.ProxySettings = Me.m_ProxySettings
				' The subscribe ID is not returned here. It arrives asynchronously through
				' OnStartSubscribeAppResponse.
				m_soapEvent.SendStartSubscribeAppMessage("OXOWebServices")

			End If
		Catch ex As Exception
			' Exceptions are logged and not rethrown, so callers get no sign that the subscription
			' failed to start.
			Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "StartSubscribeApp exception occur: " & ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' To stop asynchronous application events reception
	''' </summary>
	Private Sub EventStopSubscribe()
		' Records that the stop was asked for explicitly before the cleanup overload runs.
		m_EvtStopRequested = True
		EventStopSubscribe(m_EvtStopRequested)
	End Sub
	Private Sub EventStopSubscribe(ByVal StopRequest As Boolean)
		Try
			Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "EventStopSubscribe(bool) - start")
			' Sends stopSubscribeApp only when both the SOAP event object and a subscribe ID
			' exist, because the request has to carry that ID.
			If Not m_soapEvent Is Nothing And Not m_EventSubscribeID = -1 Then
				Dim _stopSubscribeParams As New AppService.StopSubscribeInvoke()
				_stopSubscribeParams.applicationId = "OXOWebServices"
				_stopSubscribeParams.subscribeId = m_EventSubscribeID
				Dim Status As AppService.RallarexStatus = m_AppService.stopSubscribeApp(_stopSubscribeParams)
			End If
		Catch ex As Exception
			Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "StopSubscribeApp exception occur: " & ex.ToString)
		Finally
			' The Finally block runs even when the stop call throws. It always disposes the event
			' object and returns the ID and both subscription flags to their unsubscribed values,
			' which lets EventStartSubscribe start over.
			If Not m_soapEvent Is Nothing Then
				m_soapEvent.Dispose()

			End If
			m_soapEvent = Nothing
			m_EventSubscribeID = -1
			m_PhoneEventSubscriptionDone = False
			m_MessagingEventSubscriptionDone = False
		End Try
	End Sub

	''' <summary>
	''' Stores the ID that the server assigned, then raises the private OnSubscription event, which
	''' this class can catch through m_InstanceOnMe.
	''' </summary>
	Private Sub OnStartSubscribeAppResponse(ByVal label As String, ByVal code As Integer, ByVal subscribeId As Long) Handles m_soapEvent.OnStartSubscribeAppResponse
		m_EventSubscribeID = subscribeId
		RaiseEvent OnSubscription(subscribeId)
	End Sub

#End Region

End Class 'End Class XmlServices
