' Represents one supervised site, with its identity, address, device list and connection to the
' site's supervision service. The constructor reads the site's details from the node: GUID, name,
' location and reference flags, and address and port. A local site first asks central services for
' its address. The constructor then merges the node's short users into the device collection.
' Connect probes the XmlSupervision service to choose between a polling listener and a SOAP event
' listener, then starts that listener. Connect and Disconnect coordinate through one manual-reset
' event, which also serves as their lock. Status changes from the listener are relayed to this
' site's subscribers.
Imports System.Configuration
Imports TorviRen
Imports ValtaZa.Configuration
Imports ValtaZa.Supervision.Listeners
Imports ValtaZa.SupervisionService
Imports JalteVio
Imports System.Threading
Imports System.Xml
Namespace Supervision
	Public Class Site

        Private m_ConnectionMode As ConnectionMode
        Private m_siteColl As SiteCollection
        Private m_Node As CSNode
        Private m_JalteVio As CaocCentralServices
        ''' <summary>
        ''' Left Nothing until the ProxySettings getter first runs and creates a default instance;
        ''' Connect and CheckCapability read the proxy only through that getter.
        ''' </summary>
        Private m_ProxySettings As ProxySettings = Nothing
        Private m_GUID As String
        Private m_Name As String
        ''' <summary>
        ''' Starts as String.Empty rather than Nothing, so InitializeSite can test against
        ''' String.Empty to see whether central services supplied an address for a local site.
        ''' </summary>
        Private m_IPAddress As String = String.Empty
        ''' <summary>
        ''' Held as text. InitializeSite fills it from central services or from the node's
        ''' HttpsPort/HttpPort. SetAddress compares it with "80", "0" and a "443" suffix, so it has
        ''' to be set before Connect probes the site.
        ''' </summary>
        Private m_Port As String
        Private m_siteLocation As SiteLocation
        Private m_siteReference As Boolean
        Private m_AvailableLanguages() As String
        ''' <summary>
        ''' Starts as OutOfService; the ConnectionStatus setter raises the change event only when a
        ''' different value is assigned.
        ''' </summary>
        Private m_CnxStatus As ConnectionStatus = ConnectionStatus.OutOfService
        Private m_Devices As DeviceCollection

        ''' <summary>
        ''' Declared WithEvents, so every assignment moves the m_Listener_ConnectionStatus handler
        ''' to the new listener, and setting it to Nothing detaches the handler.
        ''' </summary>
        Private WithEvents m_Listener As IListener

        Public Event DeviceCreation As DeviceEventHandler
        Public Event DeviceDeletion As DeviceEventHandler

        Private m_supervision As SupervisionManager
        ''' <summary>
        ''' Created signalled, meaning no connection attempt is running. Connect resets it and
        ''' Disconnect sets it, which ends a pending 30-second wait in Connect early. The same
        ''' object is the SyncLock target that keeps listener creation and teardown from
        ''' overlapping.
        ''' </summary>
        Private m_EventDisconnect As System.Threading.ManualResetEvent = New System.Threading.ManualResetEvent(True)

        Protected Const Http As String = "http://"
        Protected Const Https As String = "https://"

        Protected Const BaseAddress As String = "/services/"
        ''' <summary>
        ''' Path that SetAddress appends after the host and optional port; CheckCapability adds
        ''' "XmlSupervision" to it to reach the probed endpoint.
        ''' </summary>
        Protected Const FrameworkBaseAddress As String = "/services/xmlsrv/services/"
        Protected Const ConventionalHttpPort As String = ":80"
        Protected Const DirectPort As String = ":8892"

        ''' <summary>
        ''' siteColl must not be Nothing. m_JalteVio has to be set before InitializeSite, which calls
        ''' it for local sites.
        ''' </summary>
        Public Sub New(ByVal _node As CSNode, ByVal siteColl As SiteCollection)
            SiteCollection = siteColl
            Supervision = siteColl.Supervision
            ' Copied from the collection before InitializeSite runs, because a local site's
            ' address and port come from this central services object.
            m_JalteVio = siteColl.AocCentralServices
            m_Node = _node
            InitializeSite()
            ' Runs with rereading off, so construction does not trigger a node profile
            ' resynchronisation; the first devices come straight from the node's short users.
            InitializeDeviceCollection()
        End Sub


        ''' <summary>
        ''' Reference to the SiteCollection
        ''' </summary>
        ''' <value>The Sitecollection</value>
        ''' <returns>Return the site Collection instance</returns>
        ''' <remarks></remarks>
        Private Property SiteCollection() As SiteCollection
            Set(ByVal Value As SiteCollection)
                m_siteColl = Value
            End Set
            Get
                Return m_siteColl
            End Get
        End Property
        Private Property Node() As CSNode
            Set(ByVal Value As CSNode)
                m_Node = Value
            End Set
            Get
                Return m_Node
            End Get
        End Property


        ''' <summary>
        ''' Aoc Central Services Account
        ''' </summary>
        ''' <returns>Aoc Central Service session for the corresponding site in the configuration</returns>
        ''' <remarks></remarks>
        Public Property AocCentralServices() As CaocCentralServices
            Set(ByVal Value As CaocCentralServices)
                m_JalteVio = Value
            End Set
            Get
                Return m_JalteVio
            End Get
        End Property

        Public Property ProxySettings() As ProxySettings

            Get
                ' Created on first read, so callers can use ProxySettings.Proxy without a null
                ' check.
                If m_ProxySettings Is Nothing Then
                    m_ProxySettings = New ProxySettings
                End If
                Return m_ProxySettings
            End Get
            Set(ByVal Value As ProxySettings)
            End Set
        End Property

        ''' <summary>
        ''' Site Identifier representing the given site
        ''' </summary>
        ''' <value>String that contains the GUID</value>
        ''' <returns>GUID of the Site accessor</returns>
        ''' <remarks></remarks>
        Public Property GUID() As String
            Set(ByVal Value As String)
                m_GUID = Value
            End Set
            Get
                Return m_GUID
            End Get
        End Property

        ''' <summary>
        ''' String that contains the name associated to the site
        ''' </summary>
        ''' <value>String that contains the name</value>
        ''' <returns>Site name accessor</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Set(ByVal Value As String)
                m_Name = Value
            End Set
            Get
                Return m_Name
            End Get
        End Property

        ''' <summary>
        ''' String that contains the IP address associated to the site
        ''' </summary>
        ''' <value>String that contains the IP address</value>
        ''' <returns>IP address accessor</returns>
        ''' <remarks></remarks>
        Public Property IPAddress() As String
            Set(ByVal Value As String)
                m_IPAddress = Value
            End Set
            Get
                Return m_IPAddress
            End Get
        End Property

        ''' <summary>
        ''' String that contains the Port associated to the site
        ''' </summary>
        ''' <value>String that contains the Port value</value>
        ''' <returns>Port value accessor</returns>
        ''' <remarks></remarks>
        Public Property Port() As String
            Set(ByVal Value As String)
                m_Port = Value
            End Set
            Get
                Return m_Port
            End Get
        End Property

        ''' <summary>
        ''' Location associated to the site
        ''' </summary>
        ''' <value>Return the location</value>
        ''' <returns>Location value accessor</returns>
        ''' <remarks></remarks>
        Public Property Location() As ValtaZa.Supervision.SiteLocation
            Set(ByVal Value As ValtaZa.Supervision.SiteLocation)
                m_siteLocation = Value
            End Set
            Get
                Return m_siteLocation
            End Get
        End Property
        ''' <summary>
        ''' Used to determine if the site is a Referenced site or not
        ''' </summary>
        ''' <value>Boolean value</value>
        ''' <returns>Boolean value</returns>
        ''' <remarks></remarks>
        Public Property Reference() As Boolean
            Set(ByVal Value As Boolean)
                m_siteReference = Value
            End Set
            Get
                Return m_siteReference
            End Get
        End Property
        ''' <summary>
        ''' List of device wiht which the service is connected
        ''' </summary>
        ''' <value>Devices value</value>
        ''' <returns>Device collection connected to the site</returns>
        ''' <remarks></remarks>
        Public Property Devices() As DeviceCollection
            Get
                ' Built on demand with this site as owner, so a read before any device loading
                ' still returns an empty, usable collection.
                If m_Devices Is Nothing Then
                    m_Devices = New DeviceCollection(Me)
                End If

                Return m_Devices
            End Get
            Set(ByVal Value As DeviceCollection)
                m_Devices = Value
            End Set
        End Property

        Public Property AvailableLanguages() As String()
            Set(ByVal Value As String())
                m_AvailableLanguages = Value
            End Set
            Get
                Return m_AvailableLanguages
            End Get
        End Property

        Public Property ConnectionStatus() As ConnectionStatus
            Get
                Return m_CnxStatus
            End Get
            Set(ByVal value As ConnectionStatus)
                ' Assigning the current value raises nothing. The listener relay below writes
                ' m_CnxStatus directly and raises the event itself, so it skips this comparison.
                If m_CnxStatus <> value Then
                    m_CnxStatus = value
                    RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(m_CnxStatus))
                End If
            End Set
        End Property


        Public Function UpdateDeviceList() As Boolean
            ' Runs the device merge with rereading on, so the node profile may be resynchronised
            ' through central services before the short users are read again.
            Return InitializeDeviceCollection(True)
        End Function

        Public Property Supervision() As SupervisionManager
            Get
                Return m_supervision
            End Get
            Set(ByVal value As SupervisionManager)
                m_supervision = value
            End Set
        End Property

        ''' <summary>
        ''' Initialize the site object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function InitializeSite() As Boolean
            'Set Default Site Information
            Dim nRetcode As Integer

            Dim nHttpPort As Integer = 0
            Dim nHttpsPort As Integer = 0
            Dim nSiteType As Integer

            ' Without a node nothing is read, and every field keeps its initial value.
            If Not m_Node Is Nothing Then
                ' The read reports through both its return value and nRetcode. When it returns 0
                ' and nRetcode is also 0, the field is set to empty; otherwise whatever the call
                ' wrote stays. Every property read below uses the same pattern.
                If m_Node.ReadPropertyString("Guid", m_GUID, nRetcode) = 0 Then
                    If nRetcode = 0 Then
                        m_GUID = ""
                    End If
                End If
                If m_Node.ReadPropertyString("Name", m_Name, nRetcode) = 0 Then
                    If nRetcode = 0 Then
                        m_Name = ""
                    End If
                End If

                ' SiteType is a bit set: value 8 marks a local site and value 2 a reference site.
                ' For example, 10 (8 + 2) gives Local with Reference True, and 2 gives Remote with
                ' Reference True. When the read does not return 0, both fields keep their previous
                ' values.
                If (m_Node.ReadPropertyInt("SiteType", nSiteType, nRetcode) = 0) Then
                    If (nSiteType And 8) <> 0 Then
                        m_siteLocation = SiteLocation.Local
                    Else
                        m_siteLocation = SiteLocation.Remote
                    End If

                    If (nSiteType And 2) <> 0 Then
                        m_siteReference = True
                    Else
                        m_siteReference = False
                    End If
                End If
                'Get IP Address and Port Here if on local node
                If m_siteLocation = SiteLocation.Local Then
                    Dim ipAddr As String = String.Empty
                    Dim portNumber As Integer
                    Dim encryptionLevel As Integer
                    ' The port integer is converted to text on assignment, and the encryption
                    ' level is read but not stored. When the call does not return 0, the address
                    ' stays empty, and the node's values are read below.
                    If m_JalteVio.GetConnectionParameters(ipAddr, portNumber, encryptionLevel) = 0 Then
                        m_IPAddress = ipAddr
                        m_Port = portNumber
                    End If
                End If

                m_Node.GetAvailableLanguages(m_AvailableLanguages)

                ' The node's own address and ports are read for every remote site, and for a local
                ' site whose central services call left the address empty.
                If (m_siteLocation = SiteLocation.Local And m_IPAddress = String.Empty) Or (m_siteLocation = SiteLocation.Remote) Then
                    If m_Node.ReadPropertyString("IPaddress", m_IPAddress, nRetcode) = 0 Then
                        If nRetcode = 0 Then
                            m_IPAddress = ""
                        End If
                    End If
                    If m_Node.ReadPropertyInt("HttpsPort", nHttpsPort, nRetcode) = 0 Then
                        If nRetcode = 0 Then
                            nHttpsPort = 0
                        End If
                    End If

                    ' An HttpsPort of -1 switches to HttpPort. For example, HttpsPort -1 with
                    ' HttpPort 8080 gives "8080", and HttpsPort 443 gives "443". A failed or reset
                    ' read leaves "0", which SetAddress turns into an https address with no
                    ' explicit port.
                    If nHttpsPort = -1 Then
                        If m_Node.ReadPropertyInt("HttpPort", nHttpPort, nRetcode) = 0 Then
                            If nRetcode = 0 Then
                                nHttpPort = 0
                            End If
                        End If
                        m_Port = nHttpPort.ToString
                    Else
                        m_Port = nHttpsPort.ToString
                    End If
                End If
            End If

        End Function

        ''' <summary>
        ''' Merges the node's short users into Devices by main number. A device with the same number
        ''' gets the user's names; a user with no matching device becomes a new device. Devices are
        ''' never removed here. Returns True once the short user list was read, False when there is
        ''' no node, and the Boolean default False when GetShortUsers does not return 0.
        ''' </summary>
        Private Function InitializeDeviceCollection(Optional ByVal bReReadUsers As Boolean = False) As Boolean

            If (m_Devices Is Nothing) Then m_Devices = New DeviceCollection(Me)

            If Not m_Node Is Nothing Then

                If bReReadUsers Then
                    Dim nErrbuf As Integer
                    Dim nInt As Integer
                    ' Resynchronisation runs only when NodeInfo reads successfully as 0, and the
                    ' success message is logged only when ReReadNodeProfile returns 0.
                    If m_Node.ReadPropertyInt("NodeInfo", nInt, nErrbuf) = 0 Then
                        If nInt = 0 Then
                            If AocCentralServices.ReReadNodeProfile(m_GUID) = 0 Then
                                MyGLog.Add(Assembly.jaltevio_, Severity.Information, Category.User, "Node Synchronization done")
                            End If
                        End If
                    End If
                End If


                Dim shortuserTab() As CSShortUser = Nothing
                If m_Node.GetShortUsers(shortuserTab) = 0 Then
                    Dim sName As String = String.Empty
                    Dim sFirstName As String = String.Empty
                    Dim numberPhone As String = String.Empty

                    If Not shortuserTab Is Nothing Then
                        Dim shortUser As CSShortUser
                        Dim nErrBuf As Integer
                        Dim deviceFound As Boolean
                        For Each shortUser In shortuserTab

                            If shortUser.ReadPropertyString("User_name", sName, nErrBuf) = 0 Then
                                If nErrBuf = 0 Then
                                    sName = ""
                                End If
                            End If
                            If shortUser.ReadPropertyString("User_firstName", sFirstName, nErrBuf) = 0 Then
                                If nErrBuf = 0 Then
                                    sFirstName = ""
                                End If
                            End If
                            If (shortUser.ReadPropertyString("User_mainNumber", numberPhone, nErrBuf)) = 0 Then
                                If nErrBuf = 0 Then
                                    numberPhone = ""
                                End If
                            End If

                            ' Matching uses exact, case-sensitive string equality on the number;
                            ' the first match wins and the inner loop stops.
                            deviceFound = False
                            For Each currentDevice As Device In Devices
                                If currentDevice IsNot Nothing Then
                                    If currentDevice.Number.Equals(numberPhone) Then
                                        deviceFound = True
                                        currentDevice.Name = sName
                                        currentDevice.Firstname = sFirstName
                                        Exit For
                                    End If
                                End If
                            Next
                            If deviceFound = False Then ' user does not exist
                                ' New devices get this site as owner. Two short users sharing a
                                ' number collapse into one device: the first is added, and the
                                ' second overwrites its names.
                                Devices.AddDevice(New Device(sName, sFirstName, numberPhone, Me))
                            End If


                        Next
                    End If
                    Return True
                End If

            Else
                Return False
            End If

        End Function


        Public Function Connect() As Boolean
            ' Automatic mode lets CheckCapability choose the concrete mode.
            Return Connect(ConnectionMode.Automatic)
        End Function

        Public Function Connect(ByVal CnxMode As ConnectionMode) As Boolean
            ' Clearing the event marks an attempt as running; Disconnect sets it again to cancel.
            m_EventDisconnect.Reset()
            ' The service is probed until it yields a concrete mode. After each inconclusive
            ' probe, the thread waits up to 30000 ms on the event. If Disconnect signals during
            ' that wait, Connect exits and returns the Boolean default False. For example, two
            ' failed probes followed by a success take about 60 seconds plus the call times.
            While (CnxMode = ConnectionMode.Automatic)
                CnxMode = CheckCapability()
                If (CnxMode = ConnectionMode.Automatic) Then
                    If WaitHandle.WaitAll(New ManualResetEvent() {m_EventDisconnect}, 30000, True) Then
                        ' Disconnect happen: Stop reconnection
                        Exit Function
                    End If
                End If
            End While
            ' The event is checked again under the lock, so a Disconnect that came after the last
            ' probe also cancels before any listener is built.
            SyncLock m_EventDisconnect
                If m_EventDisconnect.WaitOne(0, False) Then
                    ' Disconnect happen: Stop reconnection
                    Exit Function
                End If
                ' The listener class depends on both mode and location. A location other than
                ' Local or Remote leaves m_Listener as it was, so a listener from an earlier
                ' Connect would be reused.
                Select Case CnxMode
                    Case ConnectionMode.Pooling
                        Select Case m_siteLocation
                            Case SiteLocation.Local
                                m_Listener = New PoolingLocalListener(Me, ProxySettings.Proxy)
                            Case SiteLocation.Remote
                                m_Listener = New PoolingRemoteListener(Me, ProxySettings.Proxy)
                        End Select

                    Case ConnectionMode.HttpSoapEvent
                        Select Case m_siteLocation
                            Case SiteLocation.Local
                                m_Listener = New HttpSoapEventLocalListener(Me, ProxySettings.Proxy)
                            Case SiteLocation.Remote
                                m_Listener = New HttpSoapEventRemoteListener(Me, ProxySettings.Proxy)
                        End Select

                    Case ConnectionMode.Simulation
                        ' Loads a test listener by assembly and type name through reflection. Load
                        ' failures and creation or cast failures are logged in separate handlers;
                        ' either failure leaves m_Listener unchanged.
                        Dim typ As System.Type = Nothing
                        Try
                            Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.Load("SupervisionTestListener, Version=6.0.1001.0, Culture=neutral, PublicKeyToken=fa3eb569296d0a40")

                            If myAssembly IsNot Nothing Then
                                typ = myAssembly.GetType("Lormevan.Telephony.Pimphony.SupervisionTestListener.TestListener")
                            End If
                        Catch ex As Exception
                            MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, "ListenerConnection exception occur " & ex.ToString)
                        End Try
                        Try
                            Dim retObject As Object
                            If typ IsNot Nothing Then
                                retObject = System.Activator.CreateInstance(typ)
                                m_Listener = DirectCast(retObject, IListener)
                            End If
                        Catch ex As Exception
                            MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, "ListenerConnection exception occur " & ex.ToString)
                        End Try

                    Case Else
                        Connect = False
                End Select


                ' If Listener could not be created create an default listener: Local pooling
                If m_Listener Is Nothing Then
                    m_Listener = New PoolingLocalListener(Me, Nothing)
                End If

                m_Listener.Connect()
                Return True
            End SyncLock
        End Function

        Public Function Disconnect() As Boolean
            ' Setting the event first lets a pending wait in Connect end at once. It also lets a
            ' Connect that takes the lock afterwards see the signal and skip building a listener.
            m_EventDisconnect.Set()
            SyncLock m_EventDisconnect
                If (m_Listener IsNot Nothing) Then
                    m_Listener.Disconnect()
                    m_Listener.Dispose()
                    ' Clearing the WithEvents field also detaches the status relay handler.
                    m_Listener = Nothing
                End If
            End SyncLock
            Return True
        End Function

        ''' <summary>
        ''' Makes one snapshot call on the XmlSupervision service and maps the outcome to a mode. A
        ''' status code of 55 selects SOAP events. Any other status, a missing result or status, a
        ''' SOAP "Server fault", or an unexpected exception selects polling. Other SOAP header
        ''' faults, XML errors and web errors return Automatic, which makes Connect wait and probe
        ''' again.
        ''' </summary>
        Private Function CheckCapability() As ConnectionMode

            Dim cnxMode As ConnectionMode

            Dim sessDevice As XmlSupervisionService = DirectCast(RetryProxy.CreateProxy(GetType(ValtaZa.SupervisionService.XmlSupervisionService)), ValtaZa.SupervisionService.XmlSupervisionService)
            Try
                ' These ServicePointManager settings are process-wide, so they apply to every
                ' later HTTP call in the process. The callback accepts a server certificate only
                ' when the platform reports no SSL policy errors.
                System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate

                System.Net.ServicePointManager.Expect100Continue = False
                System.Net.ServicePointManager.UseNagleAlgorithm = False

                sessDevice.Proxy = ProxySettings.Proxy
                ' SetAddress picks the scheme and port from m_Port, so the probe URL follows the
                ' values read by InitializeSite.
                sessDevice.Url = SetAddress() & "XmlSupervision"

                Dim synchRes As SynchronizeResult = sessDevice.snapshot("-1")

                If Not synchRes Is Nothing Then
                    If Not synchRes.status Is Nothing Then

                        If synchRes.status.code = 55 Then
                            cnxMode = ConnectionMode.HttpSoapEvent
                        Else
                            cnxMode = ConnectionMode.Pooling
                        End If

                    Else
                        cnxMode = ConnectionMode.Pooling
                    End If
                Else
                    cnxMode = ConnectionMode.Pooling
                End If
            Catch exSoap As System.Web.Services.Protocols.SoapHeaderException

                ' The exception message text decides the mode: exactly "Server fault" means the
                ' service answered, so polling is used; any other header fault retries.
                If exSoap.Message.Equals("Server fault") Then
                    cnxMode = ConnectionMode.Pooling
                Else
                    cnxMode = ConnectionMode.Automatic
                End If

            Catch exXml As System.Xml.XmlException
                MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, "ListenerConnection XmlException occur " & exXml.ToString)
                If Not sessDevice Is Nothing Then
                    MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, "Url: " & sessDevice.Url)
                End If
                cnxMode = ConnectionMode.Automatic

            Catch exNet As System.Net.WebException
                MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, _
                           "ListenerConnection WebException occur " & exNet.ToString)
                If Not sessDevice Is Nothing Then
                    MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, "Url: " & sessDevice.Url)
                End If

                If exNet.Status = System.Net.WebExceptionStatus.ProtocolError Then
                    Select Case DirectCast(exNet.Response, System.Net.HttpWebResponse).StatusCode
                        Case System.Net.HttpStatusCode.InternalServerError

                        Case System.Net.HttpStatusCode.NotImplemented

                        Case System.Net.HttpStatusCode.BadGateway

                        Case System.Net.HttpStatusCode.ServiceUnavailable

                    End Select
                End If
                ' Every web error, whatever its HTTP status, ends in Automatic and therefore
                ' another probe after the wait.
                cnxMode = ConnectionMode.Automatic


            Catch ex As Exception
                MyGLog.Add(Assembly.jaltevio_, Severity.Error, Category.Communication, "ListenerConnection Exception occur " & ex.ToString)
                cnxMode = ConnectionMode.Pooling
            End Try

            ' Logged on every path, including retries, with the site's address for correlation.
            MyGLog.Add(Assembly.jaltevio_, Severity.Information, Category.User, _
                       "CheckCapability return Connection mode: " & cnxMode.ToString & " For Site: " & m_IPAddress)

            Return cnxMode
        End Function

        ''' <summary>
        ''' Raised both by the ConnectionStatus setter and by the listener relay; handlers always
        ''' receive this site as sender, not the listener.
        ''' </summary>
        Public Event ConnectionStatusChangeEventHandler(ByVal sender As Object, ByVal CnxStatus As ConnectionStatusEventArgs)
        Private Sub m_Listener_ConnectionStatus(ByVal sender As Object, ByVal CnxStatus As ConnectionStatusEventArgs) Handles m_Listener.ConnectionStatusChangeEventHandler
            ' Repeat the Connection Status Change Event from Locallistener
            m_CnxStatus = CnxStatus.ConnectionStatus
            RaiseEvent ConnectionStatusChangeEventHandler(Me, CnxStatus)
        End Sub

        Private Function ValidateCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
            ' Accepts only certificates for which the platform reports no chain, name or
            ' availability errors.
            Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
        End Function

        ''' <summary>
        ''' Builds the base URL from m_Port. "80" gives http with no port, and "0" or an empty port
        ''' gives https with no port. A port ending in "443", such as "8443", gives https with
        ''' ":8443". Anything else, such as "8080", gives http with ":8080". Each form ends with
        ''' FrameworkBaseAddress.
        ''' </summary>
        Private Function SetAddress() As String

            Dim myAddress As String = ""
            If m_Port.Equals("80") Then
                myAddress = Http & m_IPAddress & FrameworkBaseAddress
            Else
                If m_Port.Equals("0") Or m_Port.Length = 0 Then
                    myAddress = Https & m_IPAddress & FrameworkBaseAddress
                Else
                    If m_Port.EndsWith("443") Then
                        myAddress = Https & m_IPAddress & ":" & m_Port & FrameworkBaseAddress
                    Else
                        myAddress = Http & m_IPAddress & ":" & m_Port & FrameworkBaseAddress
                    End If
                End If
            End If
            ' Logs the chosen URL on each call, so every probe records which address it used.
            MyGLog.Add(Assembly.jaltevio_, Severity.Information, Category.User, _
                       "Using URL: " & myAddress)
            Return myAddress
        End Function

	End Class
End Namespace
