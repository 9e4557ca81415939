' Keeps one site's supervision session open over its XML web services and keeps that site's device
' list in step with the server's reports. The base class supplies shared ManualResetEvents and a
' worker loop, SynchronizeProcess.Run, which takes at most one action per roughly one-second pass.
' Connect and Disconnect only set events and then wait; the loop's delegates do the service calls:
' logging in and starting supervision, polling for changes, and ending supervision. Supervise,
' Synchronize and UnSupervise share m_bIsConnected, m_SessionID and the events. A session id from
' a successful login is needed before synchronize, unsupervise or logout can mean anything.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports TorviRen
Imports TorviRen.Telephony.CSTA
Imports ValtaZa.AppService
Imports ValtaZa.SupervisionService

Namespace Supervision.Listeners

Public Class PoolingRemoteListener
    Inherits PoolingListener
    Implements IListener

    ''' <summary>
    ''' m_xmlApp carries the login and logout calls and m_xmlSupervision the supervise, synchronize
    ''' and unsupervise calls. Both get their Url in Supervise before their first request.
    ''' </summary>
    Private m_xmlApp As AppService.XmlAppService
    Private m_xmlSupervision As SupervisionService.XmlSupervisionService
    ''' <summary>
    ''' Holds the session id from a login with status code 0. Supervise, Synchronize and UnSupervise
    ''' send it in each request, and UnSupervise also passes it to logout.
    ''' </summary>
    Dim m_SessionID As String
    Private m_site As Site
    Private m_Hostname As String
    ''' <summary>
    ''' Kept as the site's text. SetAddress compares strings, not numbers, so "080" does not match
    ''' the "80" case and becomes an explicit http port.
    ''' </summary>
    Private m_Port As String
    Private m_WebProxy As System.Net.IWebProxy
    Protected Const Http As String = "http://"
    Protected Const Https As String = "https://"
    Protected Const BaseAddress As String = "/services/"
    Protected Const FrameworkBaseAddress As String = "/services/xmlsrv/services/"
    Protected Const ConventionalHttpPort As String = ":80"
    Protected Const DirectPort As String = ":8892"

    Public Sub New(ByVal site As Site, Optional ByVal proxy As System.Net.IWebProxy = Nothing)
        MyBase.New()

        m_site = site
        m_Hostname = m_site.IPAddress
        m_Port = m_site.Port
        m_WebProxy = proxy

        ' ServicePointManager settings are process-wide, so they reach every HTTP request in the
        ' process and are set again by each new listener. The callback accepts a server
        ' certificate only when no SSL policy error is reported.
        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate
        System.Net.ServicePointManager.Expect100Continue = False ' TECH-311
        System.Net.ServicePointManager.UseNagleAlgorithm = False ' TECH-311

        Me.m_xmlApp = New AppService.XmlAppService
        Me.m_xmlSupervision = CType(RetryProxy.CreateProxy(GetType(SupervisionService.XmlSupervisionService)), SupervisionService.XmlSupervisionService)
        Me.m_xmlApp.Proxy = Me.m_WebProxy
        Me.m_xmlSupervision.Proxy = Me.m_WebProxy
        ' With a connection group per site name, the two clients of one site share pooled
        ' connections, while different sites do not.
        Me.m_xmlApp.ConnectionGroupName = m_site.Name
        Me.m_xmlSupervision.ConnectionGroupName = m_site.Name

        ' Runs after every field and both clients are set, so whatever it starts sees them
        ' configured.
        Me.StartThread()
    End Sub

    Private Function ValidateCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    Public Overloads Sub Dispose() Implements IListener.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' StopThread runs only on the first call. Later calls just set m_disposed again.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.m_disposed Then
            Me.StopThread()
        End If

        Me.m_disposed = True
    End Sub

    Public Event ConnectionStatusChangeEventHandler(ByVal sender As Object, ByVal EventArgs As ConnectionStatusEventArgs) Implements IListener.ConnectionStatusChangeEventHandler

    ''' <summary>
    ''' Asks for a connection and waits for the outcome. It polls in 100 ms slices for
    ''' m_EventConnected, which gives True, or for m_EventDisconnect, which gives False if
    ''' Disconnect is called meanwhile. If the worker thread is not alive, the loop is skipped and
    ''' the Boolean default, False, is returned.
    ''' </summary>
    Public Function Connect() As Boolean Implements IListener.Connect

        m_EventConnect.Set()
        m_EventDisconnect.Reset()
        m_EventDisconnected.Reset()

        While m_WorkerThread.IsAlive
            If System.Threading.WaitHandle.WaitAll(New System.Threading.ManualResetEvent() {m_EventConnected}, 100, True) Then
                Return True
            ElseIf System.Threading.WaitHandle.WaitAll(New System.Threading.ManualResetEvent() {m_EventDisconnect}, 100, True) Then
                Return False
            End If
        End While

    End Function

    Public Overrides Sub Supervise()
        Try
            ' Nothing happens when already connected. While m_EventConnect stays set, Run calls in
            ' again on every pass, so a failed attempt is retried about once a second.
            If Me.m_bIsConnected = False Then

                Dim loginfromapp As New AppLogin
                Dim loginresult As RallarexLogonResult

                ' SetAddress logs the URL on each call, so every attempt writes it twice.
                Me.m_xmlApp.Url = SetAddress() & "XmlApp"
                Me.m_xmlSupervision.Url = SetAddress() & "XmlSupervision"

                loginfromapp.applicationId = "OXOWebServices"
                ' "100" is the fallback line number. If the site has a device list but no first
                ' device, the list is refreshed and this attempt still logs in with "100".
                loginfromapp.lineNumber = "100"

                If m_site IsNot Nothing Then
                    If m_site.Devices IsNot Nothing Then
                        If m_site.Devices.GetDevices(0) IsNot Nothing Then
                            loginfromapp.lineNumber = m_site.Devices.GetDevices(0).Number
                        Else
                            m_site.UpdateDeviceList()
                        End If
                    End If
                End If

                loginfromapp.CompetingSession = True

                loginresult = Me.m_xmlApp.loginFromApp(loginfromapp)

                If loginresult IsNot Nothing Then
                    If loginresult.status IsNot Nothing Then
                        ' Code 0 goes on to start supervision. Code 5 only refreshes the device
                        ' list, unlogged, and relies on the next pass to retry. Every other code
                        ' is logged and also retried.
                        Select Case loginresult.status.code
                            Case 0
                                Me.m_SessionID = loginresult.sessionId

                                Dim SvRes As SuperviseResult
                                Dim sv As New SupervisionService.Invoke

                                sv.sessionId = m_SessionID
                                ' Empty sites and lines arrays are sent here. UnSupervise and
                                ' Synchronize build the same request.
                                sv.sites = Array.CreateInstance(GetType(Integer), 0)
                                sv.sites.Initialize()
                                sv.lines = Array.CreateInstance(GetType(String), 0)
                                sv.lines.Initialize()

                                SvRes = Me.m_xmlSupervision.supervise(sv)

                                If SvRes IsNot Nothing Then
                                    If SvRes.status.code = 0 Then
                                        ' Setting m_EventConnected ends Connect's wait with True.
                                        ' Resetting m_EventConnect stops Run from taking its
                                        ' connect branch again.
                                        m_bIsConnected = True
                                        m_EventConnected.Set()
                                        m_EventConnect.Reset()
                                        RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.InService))
                                    Else
                                        Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Supervision Listener Connect response error: Code " & SvRes.status.code.ToString & " - Label " & SvRes.status.label & " - Site Name:" & m_site.Name & "/ IP:" & m_site.IPAddress)
                                        ' Ends the session that was just opened. m_bIsConnected
                                        ' stays False and m_EventConnect stays set, so the next
                                        ' pass logs in from the start.
                                        Me.m_xmlApp.logout(Me.m_SessionID)
                                    End If
                                Else
                                    Me.m_xmlApp.logout(Me.m_SessionID)
                                End If
                            Case 5
                                m_site.UpdateDeviceList()
                            Case Else
                                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Supervision Listener Connect LoginFromApp response error: Code " & loginresult.status.code.ToString & " - Label " & loginresult.status.label & " - Site Name:" & m_site.Name & "/ IP:" & m_site.IPAddress)
                        End Select
                    Else
                        Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "LoginFromApp empty result status")
                    End If
                Else
                    Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "LoginFromApp empty result")
                End If
            End If
        Catch wex As System.Net.WebException
            ' Both exception paths report OutOfService. Only exceptions other than WebException
            ' are logged, with their full text at Severe.
            Me.m_bIsConnected = False
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
        Catch ex As Exception
            Me.m_bIsConnected = False
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
            Log_const.MyGLog.Add(Assembly.Supervision, Severity.Severe, Category.Exception, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Connect. It returns True once UnSupervise sets m_EventDisconnected, or False if
    ''' Connect sets m_EventConnect meanwhile.
    ''' </summary>
    Public Function Disconnect() As Boolean Implements IListener.Disconnect

        m_EventDisconnect.Set()
        m_EventConnect.Reset()
        m_EventConnected.Reset()

        While m_WorkerThread.IsAlive
            If System.Threading.WaitHandle.WaitAll(New System.Threading.ManualResetEvent() {m_EventDisconnected}, 100, True) Then
                Return True
            ElseIf System.Threading.WaitHandle.WaitAll(New System.Threading.ManualResetEvent() {m_EventConnect}, 100, True) Then
                Return False
            End If
        End While

    End Function

    ''' <summary>
    ''' Ends supervision for the current session and then logs out.
    ''' </summary>
    Public Overrides Sub UnSupervise()

        Try
            Dim uSvRes As SuperviseResult

            Dim svService As New SupervisionService.Invoke

            svService.sessionId = Me.m_SessionID
            svService.sites = Array.CreateInstance(GetType(Integer), 0)
            svService.sites.Initialize()
            svService.lines = Array.CreateInstance(GetType(String), 0)
            svService.lines.Initialize()

            uSvRes = Me.m_xmlSupervision.unsupervise(svService)

            ' When Nothing comes back, no event changes. m_EventDisconnect stays set, so Run takes
            ' its disconnect branch again on its next pass and Disconnect keeps waiting.
            If uSvRes IsNot Nothing Then

                If uSvRes IsNot Nothing Then
                    If uSvRes.status IsNot Nothing Then
                        If uSvRes.status.code = 0 Then

                            Dim LogoutResult As New AppService.RallarexStatus

                            LogoutResult = m_xmlApp.logout(Me.m_SessionID)

                            ' The session is cleared and m_EventDisconnected is set even when
                            ' logout reports a non-zero code. That code is only logged below.
                            Me.m_SessionID = 0
                            m_EventDisconnected.Set()
                            m_EventDisconnect.Reset()

                            If LogoutResult.code <> 0 Then
                                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Supervision Listener Disconnect from App response error: " & "Code " & LogoutResult.code.ToString & " - Label " & LogoutResult.label & " - Site Name:" & m_site.Name & "/ IP:" & m_site.IPAddress)
                            End If
                        End If
                    Else
                        Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Supervision Listener Disconnect empty result status - Site Name:" & m_site.Name & "/ IP:" & m_site.IPAddress)
                        Me.m_SessionID = 0
                        m_EventDisconnected.Set()
                        m_EventDisconnect.Reset()
                    End If
                    ' Raised whenever a result with a status arrived. A non-zero unsupervise code
                    ' raises it without setting any event.
                    RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
                End If

            End If

        Catch wex As System.Net.WebException
            ' On any exception the listener counts as disconnected anyway, so a waiting Disconnect
            ' returns True.
            Me.m_SessionID = 0
            m_EventDisconnected.Set()
            m_EventDisconnect.Reset()
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
        Catch ex As Exception
            Me.m_SessionID = 0
            m_EventDisconnected.Set()
            m_EventDisconnect.Reset()
            Log_const.MyGLog.Add(Assembly.Supervision, Severity.Severe, Category.Exception, ex.ToString)
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
        End Try
    End Sub

    ''' <summary>
    ''' One polling pass: it applies device changes and line states reported since the last call,
    ''' and it rebuilds the connection when the server refuses the session.
    ''' </summary>
    Protected Overrides Sub Synchronize()

        Try
            If Me.m_site IsNot Nothing Then

                If m_xmlSupervision IsNot Nothing Then
                    Dim syncresult As SynchronizeResult
                    Dim svService As New SupervisionService.Invoke

                    svService.sessionId = Me.m_SessionID
                    svService.sites = Array.CreateInstance(GetType(Integer), 0)
                    svService.sites.Initialize()
                    svService.lines = Array.CreateInstance(GetType(String), 0)
                    svService.lines.Initialize()

                    syncresult = Me.m_xmlSupervision.synchronize(svService)

                    If syncresult IsNot Nothing Then

                        ' Device changes are handled before supervisions, so a number added in
                        ' this pass can also have its supervision data applied in the same pass.
                        If syncresult.status.code = 0 Then
                            If syncresult.Devices IsNot Nothing Then
                                For Each dcDevice As SupervisionService.Device In syncresult.Devices
                                    Select Case dcDevice.status
                                        ' Adds a new Device for the number without looking for an
                                        ' existing entry that has it.
                                        Case SupervisionService.RallarexDeviceStatus.ADDED
                                            Me.m_site.Devices.AddDevice(New Device("", "", dcDevice.number, m_site))
                                        Case SupervisionService.RallarexDeviceStatus.DELETED, SupervisionService.RallarexDeviceStatus.MODIFIED
                                            Dim bFound As Boolean = False
                                            For Each d As Device In Me.m_site.Devices
                                                If d.Number.Equals(dcDevice.number) Then
                                                    If dcDevice.status = SupervisionService.RallarexDeviceStatus.DELETED Then
                                                        Me.m_site.Devices.RemoveDevice(d)
                                                    Else
                                                        Me.m_site.Devices.DoDeviceModified(New DeviceEventArgs(d))
                                                    End If
                                                    bFound = True
                                                    Exit For
                                                End If
                                            Next
                                            ' A MODIFIED report for an unknown number, say "201",
                                            ' adds a Device for "201" and then raises modified for
                                            ' it. A DELETED report for an unknown number does
                                            ' nothing.
                                            If bFound = False And dcDevice.status = SupervisionService.RallarexDeviceStatus.MODIFIED Then
                                                Dim newDevice As New Device("", "", dcDevice.number, m_site)
                                                Me.m_site.Devices.AddDevice(newDevice)
                                                Me.m_site.Devices.DoDeviceModified(New DeviceEventArgs(newDevice))
                                            End If
                                        Case Else
                                    End Select
                                Next
                            End If

                            If syncresult.supervisions IsNot Nothing Then
                                For Each svs As SupervisionService.Supervision In syncresult.supervisions

                                    Dim bFound As Boolean = False

                                    For Each d As Device In Me.m_site.Devices
                                        If d.Number.Equals(svs.number) Then
                                            d.UpdateDevice(svs)
                                            bFound = True
                                            Exit For
                                        End If
                                    Next
                                    If bFound = False Then
                                        ' An unknown number is added as a new device, and this
                                        ' entry's data is applied to it.
                                        Dim newSvDevice As New Device("", "", svs.number, m_site)
                                        Me.m_site.Devices.AddDevice(newSvDevice)
                                        newSvDevice.UpdateDevice(svs)
                                    End If

                                Next
                            End If

                            ' Raised after every successful pass, so listeners hear InService
                            ' about once a second while connected.
                            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.InService))
                        Else
                            ' Code 55 and any other non-zero code leave the same state; only the
                            ' order of the log line differs. With m_bIsConnected False and
                            ' m_EventConnect set, Run's next pass takes the connect branch and
                            ' Supervise logs in again.
                            If syncresult.status.code = 55 Then
                                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Supervision Listener Synchronize response error: " & "Code " & syncresult.status.code.ToString & " - Label " & syncresult.status.label & " - Site Name:" & m_site.Name & "/ IP:" & m_site.IPAddress)
                                Me.m_bIsConnected = False
                                Me.m_EventConnect.Set()
                                RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
                            Else
                                Me.m_bIsConnected = False
                                Me.m_EventConnect.Set()
                                Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Supervision Listener Synchronize response error: " & "Code " & syncresult.status.code.ToString & " - Label " & syncresult.status.label & " - Site Name:" & m_site.Name & "/ IP:" & m_site.IPAddress)
                                RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
                            End If
                        End If
                    End If
                End If
            End If
        Catch wex As System.Net.WebException
            ' Exceptions take the same recovery path as a refused status, so one failed request
            ' forces a fresh login on the next pass.
            Me.m_bIsConnected = False
            Me.m_EventConnect.Set()
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
        Catch ex As Exception
            Me.m_bIsConnected = False
            Me.m_EventConnect.Set()
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
            Log_const.MyGLog.Add(Assembly.Supervision, Severity.Severe, Category.Exception, ex.ToString)
        End Try

    End Sub

    Private Function SetAddress() As String

        Dim bBaseAddRet As String = ""

        If m_Port.Equals("80") Then
            bBaseAddRet = Http & Me.m_Hostname & FrameworkBaseAddress
        ElseIf (m_Port.Equals("0") Or m_Port.Length = 0) Then
            bBaseAddRet = Https & Me.m_Hostname & FrameworkBaseAddress
        ElseIf m_Port.EndsWith("443") Then
            bBaseAddRet = Https & Me.m_Hostname & ":" & m_Port & FrameworkBaseAddress
        Else
            bBaseAddRet = Http & Me.m_Hostname & ":" & m_Port & FrameworkBaseAddress
        End If

        ' Logged at High under failure on every call, even though it reports the chosen URL rather
        ' than an error.
        Log_const.MyGLog.Add(Assembly.Supervision, Severity.High, Category.failure, "Using URL: " & bBaseAddRet)
        Return bBaseAddRet

    End Function

End Class

End Namespace
