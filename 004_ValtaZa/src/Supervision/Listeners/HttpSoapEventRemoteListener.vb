' Keeps a site's device list in step with a remote telephony server over SOAP web services, and
' reconnects by itself after the event link drops. Connect sends a start-subscribe request through
' an OtsSoapEvent. Its response handler stores the subscribe id, then Subscribe logs in and
' subscribes to supervision, and Snapshot loads the current state into the site's devices. Pushed
' supervision and device events then update, add or remove devices. On link down, the work moves
' to the thread pool: the listener reports OutOfService, unsubscribes, drops the event object and,
' unless a stop was requested, calls EventStartSubscribe again 30 seconds later. A new start needs
' m_EventSubscribeID to be -1 and m_soapEvent to be Nothing.
Imports TorviRen.Telephony
Imports TorviRen


Namespace Supervision.Listeners
	Public Class HttpSoapEventRemoteListener
		Inherits HttpSoapEventListener
		Implements IListener

		Private m_xmlApp As AppService.XmlAppService
		Private m_xmlSupervision As SupervisionService.XmlSupervisionService
		Private m_SessionID As String
		Private m_site As Site
		Private m_Hostname As String
		Private m_Port As String
		Private m_WebProxy As System.Net.IWebProxy
		Private m_supervision As SupervisionManager

		Protected Const Http As String = "http://"
		Protected Const Https As String = "https://"
		Protected Const BaseAddress As String = "/services/"
		Protected Const FrameworkBaseAddress As String = "/services/xmlsrv/services/"
		Protected Const ConventionalHttpPort As String = ":80"
		Protected Const DirectPort As String = ":8892"

		Public Event ConnectionStatusChangeEventHandler As IListener.ConnectionStatusChangeEventHandlerEventHandler Implements IListener.ConnectionStatusChangeEventHandler

		Public Sub New(ByVal site As Site, Optional ByVal proxy As System.Net.IWebProxy = Nothing)

			m_site = site
			m_Hostname = m_site.IPAddress
			m_Port = m_site.Port

			m_WebProxy = proxy

			' These ServicePointManager settings are process-wide, so they apply to every HTTP
			' connection in the process and not only to this site's. The callback accepts a server
			' certificate only when there are no SSL policy errors.
			System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate
			System.Net.ServicePointManager.Expect100Continue = False
			System.Net.ServicePointManager.UseNagleAlgorithm = False

			m_xmlApp = New AppService.XmlAppService
			m_xmlSupervision = RetryProxy.CreateProxy(GetType(SupervisionService.XmlSupervisionService))

			m_xmlApp.Proxy = m_WebProxy
			m_xmlSupervision.Proxy = m_WebProxy

			' Using the site name as the connection group keeps each site's HTTP connections in
			' their own pool.
			m_xmlApp.ConnectionGroupName = m_site.Name
			m_xmlSupervision.ConnectionGroupName = m_site.Name

			' Both service URLs share the base built by SetAddress, which is called once per URL
			' and logs each time.
			m_xmlApp.Url = SetAddress() + "XmlApp"
			m_xmlSupervision.Url = SetAddress() + "XmlSupervision"

		End Sub

		Public Overloads Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If Not Me.m_disposed Then

			End If
			Me.m_disposed = True
		End Sub

		Private Function ValidateCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
			Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
		End Function

		Public Function Connect() As Boolean Implements IListener.Connect
			EventStartSubscribe()
		End Function

		''' <summary>
		''' Does nothing while already connected. It logs in to the application service, and on a
		''' login status code of 0 it keeps the session id. It then subscribes to supervision with
		''' the id received from the start-subscribe response. Only a supervision status of 0 marks
		''' the listener connected and raises InService. Any exception marks it disconnected and
		''' raises OutOfService; only exceptions other than SOAP header and web exceptions are
		''' logged.
		''' </summary>
		Public Overrides Sub Subscribe()
			Try
				If Not m_bIsConnected Then

					Dim appLogin As New AppService.AppLogin
					appLogin.applicationId = "OXOWebServices"
					' Fallback line number, kept when the site has no devices yet. In that case a
					' device list refresh is requested, but this login still uses the fallback.
					appLogin.lineNumber = "100"

					If Not m_site Is Nothing AndAlso Not m_site.Devices Is Nothing Then
						If m_site.Devices.Count > 0 Then
							appLogin.lineNumber = m_site.Devices.GetDevices()(0).Number
						Else
							m_site.UpdateDeviceList()
						End If
					End If

					appLogin.CompetingSession = True
					appLogin.CompetingSession = True

					Dim appStatus As AppService.RallarexLogonResult = m_xmlApp.loginFromApp(appLogin)

					If Not appStatus Is Nothing Then
						If Not appStatus.status Is Nothing Then
							Select Case appStatus.status.code
								Case 0
									m_SessionID = appStatus.sessionId

									Dim subInvoke As New SupervisionService.SubscribeInvoke
									subInvoke.sessionId = m_SessionID
									subInvoke.subscribeId = m_EventSubscribeID

									Dim supStatus As SupervisionService.RallarexStatus = m_xmlSupervision.subscribe(subInvoke)

									If Not supStatus Is Nothing Then
										If supStatus.code = 0 Then

											m_bIsConnected = True

											RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.InService))
										Else
											Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "Supervision Listener Connect response error: Code " + supStatus.code.ToString + " - Label " + supStatus.label)
											If supStatus.code = 55 Then
												'Re login request
												m_SessionID = String.Empty
											End If
										End If
									End If
								' A login status of 5 only asks the site to refresh its device
								' list, so the listener stays disconnected until a later
								' Subscribe.
								Case 5
									m_site.UpdateDeviceList()
								Case Else
									Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "Supervision Listener Connect LoginFromApp response error: Code " + appStatus.status.code.ToString + " - Label " + appStatus.status.label + " - Site Name:" + m_site.Name + "/ IP:" + m_site.IPAddress)
							End Select
						Else
							Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "LoginFromApp empty result status")
						End If
					Else
						Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "LoginFromApp empty result")
					End If
				End If
			Catch soapEx As System.Web.Services.Protocols.SoapHeaderException
				m_bIsConnected = False
				RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
			Catch webEx As System.Net.WebException
				m_bIsConnected = False
				RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
			Catch ex As Exception
				m_bIsConnected = False
				RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
				Log_const.MyGLog.Add(Assembly.APPS, Severity.Exception, Category.Init, ex.ToString)
			End Try
		End Sub

		''' <summary>
		''' Event subscription is stopped before UnSubscribe because UnSubscribe resets
		''' m_EventSubscribeID to -1, and EventStopSubscribe needs the current id to send its stop
		''' request. The result is true once UnSubscribe has cleared the connected flag.
		''' </summary>
		Public Function Disconnect() As Boolean Implements IListener.Disconnect
			EventStopSubscribe()
			UnSubscribe()
			Return Not m_bIsConnected
		End Function


		''' <summary>
		''' Sends unsubscribe for the current session and raises OutOfService whenever a status
		''' comes back, even a non-zero one. Whatever the result, the connected flag is cleared and
		''' the subscribe id is set to -1, so a later EventStartSubscribe can start over.
		''' </summary>
		Public Overrides Sub UnSubscribe()
			Try
				If Not m_xmlSupervision Is Nothing Then
					Dim supStatus As SupervisionService.RallarexStatus

					supStatus = m_xmlSupervision.unsubscribe(m_SessionID)

					If Not supStatus Is Nothing Then
						RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
						If supStatus.code <> 0 Then
							Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "Supervision Listener Disconnect response error: Code " + supStatus.code.ToString + " - Label " + supStatus.label)
							If supStatus.code = 55 Then
								'Re login request
								m_SessionID = String.Empty
							End If
						End If
					End If
				End If
				m_bIsConnected = False
			Catch ex As Exception
				Log_const.MyGLog.Add(Assembly.APPS, Severity.Exception, Category.Init, ex.ToString)
				m_bIsConnected = False
				RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
			End Try
			m_EventSubscribeID = -1

		End Sub

		''' <summary>
		''' Fetches the full supervision state for the session and merges it into the site's devices
		''' by number. A matching device is updated from its entry, and an unknown number gets a new
		''' Device with empty first two arguments. A failure marks the listener disconnected without
		''' raising a status event.
		''' </summary>
		Public Overrides Sub Snapshot()
			Try
				If Not m_xmlSupervision Is Nothing Then
					Dim syncRes As SupervisionService.SynchronizeResult

					syncRes = m_xmlSupervision.snapshot(m_SessionID)

					If Not syncRes Is Nothing AndAlso Not syncRes.status Is Nothing Then
						If syncRes.status.code = 0 Then
							If Not syncRes.supervisions Is Nothing Then
								For Each supervision As SupervisionService.Supervision In syncRes.supervisions
									Dim deviceExist As Boolean = False
									For Each currDevice As Device In m_site.Devices
										If currDevice.Number.Equals(supervision.number) Then
											currDevice.UpdateDevice(supervision)
											deviceExist = True
											' Only the first device with the matching number is
											' updated.
											Exit For
										End If
									Next
									If Not deviceExist Then
										m_site.Devices.AddDevice(New Device("", "", supervision.number, m_site))
									End If
								Next
							End If
						Else
							Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "Supervision Listener snapshot response error: Code " + syncRes.status.code.ToString + " - Label " + syncRes.status.label)
							If syncRes.status.code = 55 Then
								'Re login request
								m_SessionID = String.Empty
							End If
						End If
					End If
				End If

			Catch ex As Exception
				m_bIsConnected = False
				Log_const.MyGLog.Add(Assembly.APPS, Severity.Exception, Category.Init, ex.ToString)
			End Try

		End Sub

		''' <summary>
		''' Shared by all instances and only used as the handle to wait on when link-down work is
		''' moved to the thread pool.
		''' </summary>
		Private Shared m_SoapEventLinkDownTriggerEvt As New System.Threading.ManualResetEvent(False)
		''' <summary>
		''' -1 means no event subscription is active, and EventStartSubscribe only acts while it is
		''' -1.
		''' </summary>
		Private m_EventSubscribeID As Long = -1
		Private WithEvents m_soapEvent As OtsSoapEvent

		''' <summary>
		''' Starts a new event subscription only when none is active and no OtsSoapEvent exists; the
		''' reply arrives through OnStartSubscribeAppResponse. Clearing the stop request lets a
		''' later link down schedule a reconnect again.
		''' </summary>
		Private Sub EventStartSubscribe()
			Try
				If (m_EventSubscribeID = -1) AndAlso (m_soapEvent Is Nothing) Then
					m_EvtStopRequested = False

					m_soapEvent = New OtsSoapEvent
					' The event channel is pointed at the same URL as the application service.
					m_soapEvent.DestUrl = m_xmlApp.Url
					Dim proxySettings As New Configuration.ProxySettings
					m_soapEvent.ProxySettings = proxySettings
					m_soapEvent.SendStartSubscribeAppMessage("OXOWebServices")
				End If
			Catch ex As Exception
				Log_const.MyGLog.Add(Assembly.APPS, Severity.Exception, Category.Init, ex.ToString)
			End Try
		End Sub

		''' <summary>
		''' Sets the stop request first, so a link-down callback that is already running does not
		''' schedule another reconnect. The stop request is sent and the event object disposed only
		''' while a subscription id is held, and the id is reset to -1 in every case.
		''' </summary>
		Private Sub EventStopSubscribe()
			Try
				m_EvtStopRequested = True
				If Not (m_soapEvent Is Nothing) And (m_EventSubscribeID <> -1) Then
					Dim invStop As New ValtaZa.AppService.StopSubscribeInvoke
					invStop.applicationId = "OXOWebServices"
					invStop.subscribeId = m_EventSubscribeID

					Dim rallarexStatus As AppService.RallarexStatus = m_xmlApp.stopSubscribeApp(invStop)

					m_soapEvent.Dispose()
					m_soapEvent = Nothing

				End If
			Catch ex As Exception
				Log_const.MyGLog.Add(Assembly.APPS, Severity.Exception, Category.Init, ex.ToString)
			End Try
			m_EventSubscribeID = -1
		End Sub

		''' <summary>
		''' Order matters: Subscribe reads m_EventSubscribeID, so the id is stored first, and
		''' Snapshot needs the session id that Subscribe obtains.
		''' </summary>
		Private Sub OnStartSubscribeAppResponse(ByVal label As String, ByVal code As Integer, ByVal subscribeId As Long) Handles m_soapEvent.OnStartSubscribeAppResponse
			m_EventSubscribeID = subscribeId
			Me.Subscribe()
			Me.Snapshot()
		End Sub

		Public Sub OnSoapEventLinkDown() Handles m_soapEvent.OnSoapEventLinkDown
			m_LinkDownTask = New TaskInfo()
			m_LinkDownTask.service = Me
			' A zero timeout makes the callback run right away on a thread-pool thread, so
			' link-down handling does not run on the thread that raised the event. executeOnlyOnce
			' is True, so the callback runs once.
			m_LinkDownTask.Handle = Threading.ThreadPool.RegisterWaitForSingleObject(m_SoapEventLinkDownTriggerEvt, AddressOf LinkDownWaitProc, m_LinkDownTask, 0, True)
		End Sub

		''' <summary>
		''' Set by EventStopSubscribe and cleared by EventStartSubscribe; LinkDownWaitProc reads it
		''' to decide whether to schedule a reconnect.
		''' </summary>
		Private m_EvtStopRequested As Boolean = False
		Private m_LinkDownTask As TaskInfo
		''' <summary>
		''' The reconnect wait uses this event: WaitProc runs when it is signaled or after 30
		''' seconds, whichever comes first.
		''' </summary>
		Private m_MonitoringStopTriggerEvt As New System.Threading.AutoResetEvent(False)

		Private Class TaskInfo
			Public Handle As System.Threading.RegisteredWaitHandle = Nothing
			Public service As HttpSoapEventRemoteListener = Nothing
		End Class

		''' <summary>
		''' Reports OutOfService through OnConnectionStatusChange, which also unsubscribes and so
		''' resets the subscribe id. Unless a stop was requested, it schedules WaitProc to run 30000
		''' ms later. Disposing and clearing m_soapEvent afterwards lets the guard in
		''' EventStartSubscribe pass when WaitProc retries.
		''' </summary>
		Public Shared Sub LinkDownWaitProc(ByVal task As Object, ByVal timedOut As Boolean)
			Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "Begin sub XmlServices::LinkDownWaitProc")

			Dim linkDownTask As TaskInfo = CType(task, TaskInfo)
			If Not linkDownTask Is Nothing Then
				If Not linkDownTask.service Is Nothing Then
					Dim service As HttpSoapEventRemoteListener = linkDownTask.service
					service.OnConnectionStatusChange(service, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
					If Not service.m_EvtStopRequested Then
						Dim monitorTask As TaskInfo = New TaskInfo
						monitorTask.service = service
						monitorTask.Handle = Threading.ThreadPool.RegisterWaitForSingleObject(service.m_MonitoringStopTriggerEvt, AddressOf WaitProc, monitorTask, 30000, True)
					End If
					If Not service.m_soapEvent Is Nothing Then
						service.m_soapEvent.Dispose()
						service.m_soapEvent = Nothing
					End If
				End If
			End If

			Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "End sub XmlServices::LinkDownWaitProc")
		End Sub

		''' <summary>
		''' Called from the thread pool after the 30-second wait, or earlier if the monitoring event
		''' is signaled; the timedOut flag is not checked. Unregistering afterwards releases the
		''' registered wait.
		''' </summary>
		Public Shared Sub WaitProc(ByVal task As Object, ByVal timedOut As Boolean)
			Dim monitorTask As TaskInfo = CType(task, TaskInfo)
			If Not monitorTask Is Nothing Then
				If Not monitorTask.service Is Nothing Then
					Dim service As HttpSoapEventRemoteListener = monitorTask.service
					service.EventStartSubscribe()
					monitorTask.Handle.Unregister(Nothing)
				End If
			End If
		End Sub

		''' <summary>
		''' Listeners are notified first. Any OutOfService status then also drops the supervision
		''' subscription and resets the subscribe id.
		''' </summary>
		Private Sub OnConnectionStatusChange(ByVal sender As Object, ByVal CnxStatus As ConnectionStatusEventArgs)
			RaiseEvent ConnectionStatusChangeEventHandler(sender, CnxStatus)
			If CnxStatus.ConnectionStatus = ConnectionStatus.OutOfService Then
				UnSubscribe()
			End If
		End Sub

		''' <summary>
		''' Uses the same merge by number as Snapshot, but for pushed events. Null entries are
		''' skipped, and unknown numbers are added as new devices.
		''' </summary>
		Public Sub OnSupervisions(ByVal EvtSupervisions() As SupervisionService.Supervision) Handles m_soapEvent.OnSupervisions
			If Not EvtSupervisions Is Nothing Then
				For Each EvtSupervision As SupervisionService.Supervision In EvtSupervisions
					If Not EvtSupervision Is Nothing Then
						Dim bDeviceExist As Boolean = False
						For Each currDevice As Device In m_site.Devices
							If currDevice.Number.Equals(EvtSupervision.number) Then
								currDevice.UpdateDevice(EvtSupervision)
								bDeviceExist = True
								Exit For
							End If
						Next
						If Not bDeviceExist Then
							m_site.Devices.AddDevice(New Device(String.Empty, String.Empty, EvtSupervision.number, m_site))
						End If
					End If
				Next
			End If
		End Sub

		''' <summary>
		''' ADDED appends a new device for the number. DELETED removes the first device with that
		''' number and ignores unknown numbers. MODIFIED raises a modified event for the matching
		''' device, or adds a new device first when none matches.
		''' </summary>
		Public Sub OnDevices(ByVal EvtDevices() As SupervisionService.Device) Handles m_soapEvent.OnDevices
			If Not EvtDevices Is Nothing Then
				For Each EvtDevice As SupervisionService.Device In EvtDevices
					Select Case EvtDevice.status
						Case SupervisionService.RallarexDeviceStatus.ADDED
							m_site.Devices.AddDevice(New Device(String.Empty, String.Empty, EvtDevice.number, m_site))
						Case SupervisionService.RallarexDeviceStatus.DELETED, SupervisionService.RallarexDeviceStatus.MODIFIED
							Dim bDeviceExist As Boolean = False
							For Each currDevice As Device In m_site.Devices
								If currDevice.Number.Equals(EvtDevice.number) Then
									If EvtDevice.status = SupervisionService.RallarexDeviceStatus.DELETED Then
										m_site.Devices.RemoveDevice(currDevice)
									Else
										m_site.Devices.DoDeviceModified(New DeviceEventArgs(currDevice))
									End If
									bDeviceExist = True
									' Leaving the loop right after RemoveDevice keeps the
									' enumeration from continuing over a changed collection.
									Exit For
								End If
							Next
							If Not bDeviceExist And EvtDevice.status = SupervisionService.RallarexDeviceStatus.MODIFIED Then
								Dim deviceModified As New Device(String.Empty, String.Empty, EvtDevice.number, m_site)
								m_site.Devices.AddDevice(deviceModified)
								m_site.Devices.DoDeviceModified(New DeviceEventArgs(deviceModified))
							End If
					End Select
				Next
			End If
		End Sub

		''' <summary>
		''' SetAddress
		''' </summary>
		''' <returns>Adresse complète du service Web</returns>
		''' <remarks>Cette version de SetAdress est adaptée aux projets qui accèdent à Framework</remarks>
		Private Function SetAddress() As String
			' Port "80" gives plain HTTP with no port in the URL. "0" or an empty port gives HTTPS
			' with no port. A port ending in 443, such as 8443, gives HTTPS with ":8443" after the
			' host. Any other port, such as 8892, gives HTTP with that port. All results end with
			' FrameworkBaseAddress. m_Port must not be Nothing, since Equals is called on it.
			Dim AdressCompleteOfService As String = ""
			If m_Port.Equals("80") Then
				AdressCompleteOfService = Http & m_Hostname & FrameworkBaseAddress
			ElseIf m_Port.Equals("0") Or (m_Port.Length = 0) Then
				AdressCompleteOfService = Https & m_Hostname & FrameworkBaseAddress
			ElseIf m_Port.EndsWith("443") Then
				AdressCompleteOfService = Https & m_Hostname & ":" & m_Port & FrameworkBaseAddress
			Else
				AdressCompleteOfService = Http & m_Hostname & ":" & m_Port & FrameworkBaseAddress
			End If

			Log_const.MyGLog.Add(Assembly.APPS, Severity.Warning, Category.Network, "Using URL: " + AdressCompleteOfService)
			Return AdressCompleteOfService
		End Function

	End Class

End Namespace
