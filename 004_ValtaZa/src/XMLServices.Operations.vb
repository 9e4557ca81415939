Imports ValtaZa.PhoneService
Imports ValtaZa.Configuration

Partial Public Class XMLServices

#Region " AppService "

    ''' <summary>
    ''' To initialize and configure the xml web service
    ''' </summary>
    ''' <remarks></remarks>
    Private Function InitializeAppService(ByVal proxySettings As ProxySettings) As Boolean
        ' The proxy is created through RetryProxy.CreateProxy for the service type. It is assigned
        ' without checking for an earlier one, unlike the phone and messaging initialisers, which
        ' keep an existing proxy.
        m_AppService = RetryProxy.CreateProxy(GetType(AppService.XmlAppService))

        ' The outgoing web proxy comes from the supplied settings. proxySettings itself must not
        ' be Nothing, because its Proxy member is read directly.
        m_AppService.Proxy = proxySettings.Proxy
        ' Giving each service its own connection group name keeps each proxy's HTTP connections in
        ' a separate pool. One service's open connections are then not reused by another.
        m_AppService.ConnectionGroupName = "XmlAppService"

        ' Must run from the constructor: the Long default 0 would otherwise be read as a live
        ' subscription id.
        m_EventSubscribeID = -1

    End Function
    ''' <summary>
    ''' All three handlers rebuild the whole URL because SetAddress reads host, port and type
    ''' together; the argument is not used.
    ''' </summary>
    Private Sub _AppOnHostnameChange(ByVal _hostname As String) Handles m_InstanceOnMe.OnHostNameChange
        If (Not m_AppService Is Nothing) Then
            ' Url is set only here and in the two matching handlers below. It is SetAddress() with
            ' the path XmlApp appended. Until one of these events fires, this code gives the proxy
            ' no address of its own.
            m_AppService.Url = SetAddress() & "XmlApp"
        End If
    End Sub
    Private Sub _AppOnPortChange(ByVal _port As String) Handles m_InstanceOnMe.OnPortChange
        ' Same rebuild as the host-name handler. The new port value passed in is not read.
        If (Not m_AppService Is Nothing) Then
            m_AppService.Url = SetAddress() & "XmlApp"
        End If
    End Sub
    Private Sub _AppOnPortTypeChange(ByVal _type As Integer) Handles m_InstanceOnMe.OnPortTypeChange
        ' Same rebuild again. A port-type change can alter what SetAddress returns, so the whole
        ' URL is rebuilt rather than patched.
        If (Not m_AppService Is Nothing) Then
            m_AppService.Url = SetAddress() & "XmlApp"
        End If
    End Sub

    ''' <summary>
    ''' Count subscribers number
    ''' </summary>
    ''' <returns>SubscribersNumberResult</returns>
    ''' <remarks></remarks>
    Public Function countSubscribersNumber() As AppService.SubscribersNumberResult
        ' Starts as Nothing. The caller gets Nothing unless the server call completes without an
        ' exception.
        Dim result As AppService.SubscribersNumberResult = Nothing
        Try

            If (Not m_AppService Is Nothing) Then
                ' "OXOWebServices" is the same application id used to start and stop the event
                ' subscription. Returns Nothing when the proxy is missing or the call fails.
                result = m_AppService.countSubscribersNumber("OXOWebServices")
            End If
        Catch ex As Exception
            ' The exception is logged at major severity with its full text and is not rethrown.
            ' The caller sees only the Nothing result.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "countSubscribersNumber exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Get user application
    ''' </summary>
    ''' <returns>getUsersAppResult</returns>
    ''' <remarks></remarks>
    Public Function getUsersApp() As AppService.GetUsersAppResult
        ' Same shape as countSubscribersNumber. The call is made only through an existing proxy,
        ' and any failure is turned into a Nothing result.
        Dim result As AppService.GetUsersAppResult = Nothing
        Try
            If (Not m_AppService Is Nothing) Then
                ' No session is passed. The application id is the only argument, the same one
                ' countSubscribersNumber sends.
                result = m_AppService.getUsersApp("OXOWebServices")
            End If

        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getUsersApp exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
#End Region

#Region "OXO Properties"

    ''' <summary>
    ''' This method allows to initialize and configure the xml web service
    ''' </summary>
    ''' <remarks></remarks>
    Private Function InitializeOxoService(ByVal proxySettings As ProxySettings) As Boolean
        ' Replaces any earlier Oxo proxy without a check, as the App service initialiser does.
        m_OxoService = RetryProxy.CreateProxy(GetType(OxoService.XmlOxoService))

        m_OxoService.Proxy = proxySettings.Proxy
        m_OxoService.ConnectionGroupName = "XmlOxoService"

        ' Normalised to "" here and in supervision init because later code reads
        ' SessionID.Length.
        If (Me.SessionID Is Nothing) Then
            Me.SessionID = ""
        End If
    End Function
    Private Sub _OxoOnHostnameChange(ByVal _hostname As String) Handles m_InstanceOnMe.OnHostNameChange
        If (Not m_OxoService Is Nothing) Then
            ' Rebuilt with the XmlOxo path on each host change. The port and port-type handlers
            ' below do the same.
            m_OxoService.Url = SetAddress() & "XmlOxo"
        End If
    End Sub
    Private Sub _OxoOnPortChange(ByVal _port As String) Handles m_InstanceOnMe.OnPortChange
        If (Not m_OxoService Is Nothing) Then
            m_OxoService.Url = SetAddress() & "XmlOxo"
        End If
    End Sub
    Private Sub _OxoOnPortTypeChange(ByVal _type As Integer) Handles m_InstanceOnMe.OnPortTypeChange
        If (Not m_OxoService Is Nothing) Then
            m_OxoService.Url = SetAddress() & "XmlOxo"
        End If
    End Sub

    ''' <summary>
    ''' Uses the sessionId argument, not the stored SessionID. Nothing or empty returns Nothing
    ''' without a server call.
    ''' </summary>
    Public Function getOXOGlobalProperties(ByVal sessionId As String) As OxoService.OXOGlobalPropertiesResult
        ' Nothing is returned when the proxy is missing, when the argument is Nothing or empty, or
        ' when the call throws.
        Dim result As OxoService.OXOGlobalPropertiesResult = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                ' AndAlso short-circuits, so Length is read only on a non-Nothing sessionId.
                ' Example: Nothing or "" skips the server call, while "S1" sends it.
                If Not sessionId Is Nothing AndAlso sessionId.Length <> 0 Then
                    result = m_OxoService.getOXOGlobalProperties(sessionId)
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getOXOGlobalProperties exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Return LocalTime and Zone type on TSP
    ''' </summary>
    ''' <param name="remoteTime">Remote machine local time</param>
    ''' <returns>OXOTimeResult</returns>
    ''' <remarks></remarks>
    Public Function getOXOTime(ByVal remoteTime As String) As OxoService.OXOTimeResult
        Dim result As OxoService.OXOTimeResult = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                ' No session is needed; only a non-empty remote time is required.
                If Not remoteTime Is Nothing AndAlso remoteTime.Length <> 0 Then
                    ' The string is sent as given, without parsing or a format check here.
                    result = m_OxoService.getOXOTime(remoteTime)
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getOXOTime exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Return the connected user profile
    ''' </summary>
    ''' <param name="loginName">Server login name</param>
    ''' <returns>OXOuserProfileResult</returns>
    ''' <remarks></remarks>
    Public Function getOXOUserProfile(ByVal loginName As String) As OxoService.OXOuserProfileResult
        Dim result As OxoService.OXOuserProfileResult = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                ' Needs both a login name and a stored session; if either is empty, Nothing is
                ' returned without a call.
                If Not loginName Is Nothing AndAlso loginName.Length <> 0 _
                    AndAlso Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                    ' A fresh invoke object is built for each call, so nothing from an earlier
                    ' request carries over.
                    Dim params As New OxoService.getOXOuserProfileInvoke()
                    params.loginName = loginName
                    ' The stored SessionID is used here, while loginName comes from the argument.
                    ' Changing the session therefore needs a new login, not a new argument.
                    params.sessionId = SessionID
                    result = m_OxoService.getOXOUserProfile(params)
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getOXOUserProfile exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sets the global properties. These properties apply to all users.
    ''' </summary>
    ''' <param name="invoke">OXOGlobalPropertiesInvoke</param>
    ''' <returns>RallarexStatus</returns>
    ''' <remarks></remarks>
    Public Function setOXOGlobalProperties(ByVal invoke As OxoService.OXOGlobalPropertiesInvoke) As OxoService.RallarexStatus
        ' No session is filled in here; invoke is sent exactly as given.
        Dim result As OxoService.RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    ' The status is returned as the server sent it. Its code is not examined, so a
                    ' refusal still reaches the caller as a non-Nothing status.
                    result = m_OxoService.setOXOGlobalProperties(invoke)
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "setOXOGlobalProperties exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Set the login user's email address.
    ''' </summary>
    ''' <param name="invoke">setOXOUserProfileInvoke</param>
    ''' <returns>AdminStatus</returns>
    ''' <remarks></remarks>
    Public Function setOXOUserProfile(ByVal invoke As OxoService.setOXOUserProfileInvoke) As OxoService.AdminStatus
        ' The reply type here is AdminStatus, not RallarexStatus. Nothing again covers both a
        ' skipped call and a failed one.
        Dim result As OxoService.AdminStatus = Nothing
        Try
            If Not m_OxoService Is Nothing Then
                If Not invoke Is Nothing Then
                    ' This session fill is used by every method below that takes an invoke
                    ' object. A non-empty sessionId from the caller is kept. An empty or
                    ' Nothing one takes the stored SessionID when that is non-empty. The
                    ' caller's object is changed in place.
                    If Not invoke.sessionId Is Nothing Then
                        ' Example: the caller sends sessionId "" and the stored SessionID is "S1",
                        ' so the request goes out with "S1". The caller sends "S2", and "S2" is
                        ' kept whatever is stored. The caller sends Nothing and the stored value
                        ' is "", so sessionId stays Nothing and the call below is skipped.
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    ' Only Nothing stops the call. When both sessions are empty, the request
                    ' still goes out with sessionId "".
                    If Not invoke.sessionId Is Nothing Then
                        ' The server's AdminStatus is returned without inspection.
                        result = m_OxoService.setOXOUserProfile(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "setOXOUserProfile exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

#End Region

#Region "Phone Service"

#Region "Phone Service Initialization"
    ''' <summary>
    ''' This method allows to initialize and configure the xml web service
    ''' </summary>
    ''' <remarks></remarks>
    Private Function InitializePhoneService(ByVal proxySettings As ProxySettings) As Boolean
        ' An existing proxy is kept, so calling this again does not replace it.
        If (m_PhoneService Is Nothing) Then
            ' Created only when no phone proxy exists yet. The Url is filled in by the
            ' address-change handlers below.
            m_PhoneService = RetryProxy.CreateProxy(GetType(PhoneService.XmlPhoneService))

            m_PhoneService.Proxy = proxySettings.Proxy
            m_PhoneService.ConnectionGroupName = "XmlPhoneService"

        End If
    End Function
    Private Sub _PhoneOnHostnameChange(ByVal _hostname As String) Handles m_InstanceOnMe.OnHostNameChange
        If Not m_PhoneService Is Nothing Then
            ' Rebuilt with the XmlPhone path. The three handlers differ only in the event they
            ' answer.
            m_PhoneService.Url = SetAddress() & "XmlPhone"
        End If
    End Sub
    Private Sub _PhoneOnPortChange(ByVal _port As String) Handles m_InstanceOnMe.OnPortChange
        If Not m_PhoneService Is Nothing Then
            m_PhoneService.Url = SetAddress() & "XmlPhone"
        End If
    End Sub
    Private Sub _PhoneOnPortTypeChange(ByVal _type As Integer) Handles m_InstanceOnMe.OnPortTypeChange
        If Not m_PhoneService Is Nothing Then
            m_PhoneService.Url = SetAddress() & "XmlPhone"
        End If
    End Sub

#End Region

#Region "Phone Login/Logout"

    ''' <summary>
    ''' Logs in the Phone Service.
    ''' The Phone Service is a shared resource.
    ''' Therefore, the call of 'login', by an application,
    ''' has no effect on the server status as long as other applications
    ''' remain logged in.
    ''' </summary>
    ''' <returns>Boolean True on success</returns>
    ''' <remarks></remarks>
    Private Function PhoneLogin() As Boolean
        ' result and loginResult hold server replies. loginInfo carries the credentials for a
        ' fresh login.
        Dim result As DeviceStatusResult
        Dim loginResult As RallarexLogonResult
        Dim loginInfo As UserLogin
        Try
            ' Reset first so that any exception below returns False.
            m_bIsPhoneServiceLogged = False
            If m_PhoneService IsNot Nothing Then
                'Add check if we are already connected or not
                If m_SessionID Is Nothing Then
                    ' Normalised so that the Length tests below cannot fail on Nothing.
                    m_SessionID = ""
                End If
                ' An existing session is checked with getDeviceStatus. Only code 55, which the
                ' log text calls a bad sessionId, clears it so that the login branch runs.
                If m_SessionID.Length <> 0 Then
                    result = Nothing
                    ' getDeviceStatus is used here only for its status code. The device data in
                    ' the reply is discarded.
                    result = m_PhoneService.getDeviceStatus(Me.SessionID)
                    ' If status is Nothing this line throws; PhoneLogin then returns False and
                    ' the old session is kept.
                    If result.status.code = 55 Then 'No signification 'AlcosXmlPhone: bad sessionId'
                        Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "getDeviceStatus using bad sessionID, try login again: " & result.status.label)
                        ' Clearing through the property lets the Length test below take the login
                        ' branch within this same call, so a rejected session is replaced at once.
                        Me.SessionID = ""
                        m_bIsPhoneServiceLogged = False
                    End If
                End If
                If m_SessionID.Length = 0 Then
                    ' A new credentials object is built for each login attempt.
                    loginInfo = New UserLogin()
                    ' Both credentials must be non-empty; otherwise no call is made and the
                    ' result stays False.
                    If Not Me.UserLogin Is Nothing And Not Me.Password Is Nothing Then
                        If Me.UserLogin.Length <> 0 And Me.Password.Length <> 0 Then
                            If Me.SessionID.Length = 0 Then
                                ' loginName and password come from the UserLogin and Password
                                ' properties of this class, not from arguments.
                                loginInfo.loginName = Me.UserLogin
                                loginInfo.password = Me.Password
                                ' If login throws, the catch below logs it. The method then
                                ' returns False, and SessionID stays empty.
                                loginResult = m_PhoneService.login(loginInfo)
                                ' The new session replaces the stored one. From then on it is the
                                ' session that every wrapper below fills into its request.
                                Me.SessionID = loginResult.sessionId
                                ' Raised only on a fresh login, carrying the line number from
                                ' the login reply.
                                RaiseEvent OnUserInformation(loginResult.lineNumber)
                            End If
                            ' True here depends only on login returning without an exception;
                            ' the returned sessionId is not checked.
                            m_bIsPhoneServiceLogged = True
                        Else
                            m_bIsPhoneServiceLogged = False
                        End If
                    End If
                Else
                    ' A session kept from before and not rejected by the probe counts as
                    ' logged in.
                    m_bIsPhoneServiceLogged = True
                End If

            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Login exception occur: " & ex.ToString)
        End Try
        ' The flag is returned whichever branch ran, including False after an exception.
        Return m_bIsPhoneServiceLogged
    End Function


    ''' <summary>
    ''' This method logs out from the Xml Phone Service.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function PhoneLogout() As Boolean
        Try
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "PhoneLogout - start")
            If (m_PhoneService IsNot Nothing) Then
                ' Cleared before the server calls, so the method reports logged out even if those
                ' calls throw.
                m_bIsPhoneServiceLogged = False
                ' Unsubscribe and logout both need the session, so Dispose comes last.
                ' SessionID itself is not cleared, so the next PhoneLogin probes it first.
                Dim Status As RallarexStatus = m_PhoneService.unsubscribe(Me.m_SessionID)
                ' Logout is sent with the same session as the unsubscribe.
                m_PhoneService.logout(Me.SessionID)
                ' On the Logout path EventStopSubscribe has already cleared the done flag, so
                ' this makes no second server call.
                PhoneUnSubscription()
                ' Dispose is reached only if both server calls above return. An exception jumps to
                ' the catch and leaves the proxy undisposed.
                m_PhoneService.Dispose()
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Logout exception occur: " & ex.ToString)
        End Try
        ' False when the proxy exists; otherwise the earlier state is returned.
        Return m_bIsPhoneServiceLogged
    End Function

#End Region

#Region "Phone Subscription/UnSubscription"

    ''' <summary>
    ''' This method subscribes to events of several classes of service from XmlPhone service.
    ''' </summary>
    ''' <param name="SubscribeID"></param>
    ''' <remarks></remarks>
    Private Sub PhoneSubscription(ByVal SubscribeID As Long) Handles m_InstanceOnMe.OnSubscription
        Dim Status As RallarexStatus
        ' A new invoke is used for each attempt. It is filled and sent only when both a subscribe
        ' id and a session exist.
        Dim _subInvoke As New SubscribeInvoke()
        Try
            ' Runs on OnSubscription, which is raised when the subscribe id arrives and raised
            ' again by this method on code 55.
            If (Not m_PhoneService Is Nothing AndAlso Not m_SessionID Is Nothing) Then
                If (m_SessionID.Length = 0) Then
                    ' PhoneLogin can fail and leave the session empty; the subscribe below is
                    ' then skipped.
                    PhoneLogin()
                End If
                ' Uses the stored id rather than the argument; the two match when the event
                ' comes from OnStartSubscribeAppResponse.
                If (Not m_EventSubscribeID = -1 And Not m_SessionID.Length = 0) Then
                    _subInvoke.sessionId = m_SessionID
                    _subInvoke.subscribeId = m_EventSubscribeID
                    ' subscribeId carries the stored application subscription id,
                    ' m_EventSubscribeID, so the XmlPhone events arrive on that application
                    ' subscription.
                    Status = m_PhoneService.subscribe(_subInvoke)
                    ' Codes other than 0 and 55 neither set the done flag nor retry. The
                    ' subscription simply stays undone, with no log entry.
                    Select Case Status.code
                        Case 0                      'All Right
                            m_PhoneEventSubscriptionDone = True
                            ' Raised only on success, after the flag is set, so handlers already
                            ' see the subscription as done.
                            RaiseEvent PhoneEventSubscribed()
                        Case 55                     'No signification
                            ' Re-raising runs this handler again with an empty session, which
                            ' forces a fresh login. This repeats for as long as subscribe
                            ' answers 55.
                            m_SessionID = ""
                            RaiseEvent OnSubscription(SubscribeID)
                    End Select
                End If
            End If
        Catch wex As Net.WebException
            'Xml event link failed: Notify to application this link down
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Phone Events Subscription Web exception occured, forcing link down: " & wex.ToString)
            ' A WebException here is treated as the event link being down. The subscription is
            ' stopped, and a retry follows unless a stop was requested.
            OnSoapEventLinkDown()
        Catch ex As Exception
            ' Other exceptions are only logged. Unlike a WebException they do not start link-down
            ' handling or a retry.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Phone Events Subscription exception occur: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This method subscribes to events of several classes of service from XmlPhone service.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PhoneEventSubscription() As Boolean
        '! Events subscription section
        '! ------------------------------------------------------------------------
        Dim result As Boolean = False
        ' Only starts the application subscription; the XmlPhone subscribe happens later in
        ' PhoneSubscription. Returns True whether or not anything was sent.
        If (m_EventSubscribeID = -1) Then
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_STA, "Phone EventSubscription")
            ' Skipped while an id is held, so repeated calls do not restart an application
            ' subscription that is already in place.
            EventStartSubscribe()
        End If
        ' True even when nothing was sent, so the result tells the caller nothing about the
        ' server.
        result = True
        Return result
    End Function

    ''' <summary>
    ''' Unsubscribes XmlPhone events. After call of this method, the application will not
    ''' receive more XmlPhone events. Events missed after call of this method are lost for
    ''' the application.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PhoneUnSubscription() Handles m_InstanceOnMe.OnUnSubscription
        Dim Status As RallarexStatus
        Try
            ' With no proxy or no session object, nothing happens and no event is raised.
            If Not m_PhoneService Is Nothing Then
                If Not m_SessionID Is Nothing Then
                    ' All three are required. Without an id, a session or a done subscription
                    ' there is nothing to undo on the server.
                    If Not m_EventSubscribeID = -1 And Not m_SessionID.Length = 0 And m_PhoneEventSubscriptionDone Then
                        ' The status is not examined. The flag is cleared and the event is raised
                        ' as soon as the call returns without an exception.
                        Status = m_PhoneService.unsubscribe(Me.m_SessionID)
                        m_PhoneEventSubscriptionDone = False
                        RaiseEvent PhoneEventUnSubscribed()
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Phone Events UnSubscription exception occur: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This method Unsubscribes to events of several classes of service from XmlPhone service.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PhoneEventUnSubscription() As Boolean
        '! Events subscription section
        '! ------------------------------------------------------------------------
        Dim result As Boolean = False
        ' EventStopSubscribe resets the id and the done flag, so the PhoneUnSubscription that
        ' follows makes no server call.
        If Not m_EventSubscribeID = -1 Then
            ' Called only while an id is held. With the id already at -1 there is no application
            ' subscription to stop.
            EventStopSubscribe()
        End If
        PhoneUnSubscription()
        ' Reports the local flag only, not a server answer.
        If Not m_PhoneEventSubscriptionDone Then
            ' Example: the flag is True on entry and EventStopSubscribe clears it, so result
            ' becomes True.
            result = True
        End If
        Return result
    End Function

#End Region

#End Region

#Region "Soap Event Monitoring"

    ''' <summary>
    ''' Handles the link-down event of m_soapEvent. PhoneSubscription also calls it directly when a
    ''' WebException is thrown.
    ''' </summary>
    Public Sub OnSoapEventLinkDown() Handles m_soapEvent.OnSoapEventLinkDown
        ' Each call replaces m_LinkDownTask with a new task.
        m_LinkDownTask = New TaskInfo()
        ' The task carries this instance because the callback is Shared and has no Me.
        m_LinkDownTask.service = Me
        ' A zero timeout with executeOnlyOnce True runs LinkDownWaitProc once, right away, on
        ' a thread pool thread. MonitoringStop handlers therefore run off the caller's thread.
        m_LinkDownTask.Handle = System.Threading.ThreadPool.RegisterWaitForSingleObject( _
            m_SoapEventLinkDownTriggerEvt, _
            New System.Threading.WaitOrTimerCallback(AddressOf LinkDownWaitProc), _
            m_LinkDownTask, _
            0, _
             True)
    End Sub

    ''' <summary>
    ''' Shared because it serves as the wait callback; the instance comes from TaskInfo.service.
    ''' timedOut is not read.
    ''' </summary>
    Public Shared Sub LinkDownWaitProc(ByVal task As Object, ByVal timedOut As Boolean)
        Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "Begin sub XmlServices::LinkDownWaitProc")
        ' CType throws InvalidCastException for an object that is not a TaskInfo. A Nothing state
        ' casts to Nothing and is skipped by the test below.
        Dim _task As TaskInfo = CType(task, TaskInfo)
        If (Not _task Is Nothing AndAlso Not _task.service Is Nothing) Then
            ' Stopping first clears local state before MonitoringStop handlers run.
            _task.service.EventStopSubscribe(False)
            _task.service.OnMonitoringStop()
            ' Read after the handlers have run, so a handler that calls Logout prevents the
            ' reconnect.
            If (_task.service.m_EvtStopRequested = False) Then
                ' A fresh task is used rather than the old one, so the 30-second wait keeps its
                ' own handle, which WaitProc later unregisters.
                Dim _newtask As TaskInfo = New TaskInfo()
                _newtask.service = _task.service
                ' Resubscribes after 30000 ms (30 s), or sooner if m_MonitoringStopTriggerEvt
                ' is set. WaitProc then unregisters this wait.
                _newtask.Handle = System.Threading.ThreadPool.RegisterWaitForSingleObject( _
                _task.service.m_MonitoringStopTriggerEvt, _
                New System.Threading.WaitOrTimerCallback(AddressOf WaitProc), _
                _newtask, _
                30000, _
                 True)
            End If
            ' EventStopSubscribe has already cleared m_soapEvent. This block acts only on an
            ' instance created since then, for example by a MonitoringStop handler.
            If (Not _task.service.m_soapEvent Is Nothing) Then
                _task.service.m_soapEvent.Dispose()
                _task.service.m_soapEvent = Nothing
            End If
        End If
        Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "End sub XmlServices::LinkDownWaitProc")
    End Sub

    Private Sub OnMonitoringStop()
        ' RaiseEvent works only in instance code of the declaring class, so the Shared callback
        ' goes through this private method.
        RaiseEvent MonitoringStop()
    End Sub

    ''' <summary>
    ''' Carries the instance and the registration handle to the Shared callbacks. Handle is
    ''' assigned only after registration returns, so a callback may see Nothing.
    ''' </summary>
    Private Class TaskInfo
        Public Handle As System.Threading.RegisteredWaitHandle = Nothing
        Public service As XMLServices = Nothing
    End Class

    Public Shared Sub WaitProc(ByVal task As Object, ByVal timedOut As Boolean)
        ' Same cast rule as in LinkDownWaitProc.
        Dim _task As TaskInfo = CType(task, TaskInfo)
        If (Not _task Is Nothing AndAlso Not _task.service Is Nothing) Then
            ' Does nothing while a subscription id exists or a request is pending.
            _task.service.EventStartSubscribe()
            ' Unregister(Nothing) releases the wait registration without signalling any object.
            ' Because executeOnlyOnce was True, the timer would not fire again in any case.
            _task.Handle.Unregister(Nothing)
        End If
    End Sub
#End Region

#Region "PhoneService"

    Public Sub setDoNotDisturbState(ByVal pDoNotDisturbActivated As Boolean)
        Try
            ' Calls that take only the session require a non-Nothing SessionID; an empty one
            ' is still sent. Failures are logged and not rethrown.
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Any value returned by the proxy call is discarded. The caller of this Sub gets
                ' no sign of success or failure.
                m_PhoneService.setDoNotDisturbState(SessionID, pDoNotDisturbActivated)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "setDoNotDisturbState exception occur: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the session the same way as setOXOUserProfile.
    ''' </summary>
    Public Sub setForwardState(ByVal pForwardState As RallarexForwardState)
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not pForwardState Is Nothing Then
                    If Not pForwardState.sessionId Is Nothing Then
                        If pForwardState.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                pForwardState.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            pForwardState.sessionId = SessionID
                        End If
                    End If
                End If
            End If
            ' This check sits outside the null checks above. A Nothing pForwardState raises
            ' here, and the exception is logged rather than thrown to the caller.
            If Not pForwardState.sessionId Is Nothing Then
                ' The forward state is sent as the caller built it, apart from the sessionId fill.
                ' The caller's object keeps the filled value afterwards.
                m_PhoneService.setForwardState(pForwardState)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "setForwardState exception occur: " & ex.ToString)
        End Try
    End Sub

    Public Function activateDoNotDisturb() As RallarexStatus
        ' Nothing is returned both when the call is skipped and when it fails, so callers
        ' cannot tell those cases apart.
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' The server's status is returned unread, so a refusal shows up only in its code.
                result = m_PhoneService.activateDoNotDisturb(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "activateDoNotDisturb exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function activateDynamicRouting(ByVal invoke As ActivateDynamicRoutingInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The invoke's routing fields are sent exactly as the caller set them.
                        ' Only sessionId may be filled from the stored session.
                        result = m_PhoneService.activateDynamicRouting(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "activateDynamicRouting exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function activateForward(ByVal invoke As SetForwardInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' SetForwardInvoke carries the forward settings. This method changes only
                        ' its sessionId, and the caller's object keeps that value after the call.
                        result = m_PhoneService.activateForward(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "activateForward exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function activatePersonalAttendant() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Takes only the session. The status is returned untouched.
                result = m_PhoneService.activatePersonalAttendant(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "activatePersonalAttendant exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function cancelDoNotDisturb() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Counterpart of activateDoNotDisturb. setDoNotDisturbState offers the same switch
                ' as a single Boolean call that returns nothing.
                result = m_PhoneService.cancelDoNotDisturb(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "cancelDoNotDisturb exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function cancelDynamicRouting() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Counterpart of activateDynamicRouting, but it needs only the session, not an
                ' invoke.
                result = m_PhoneService.cancelDynamicRouting(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "cancelDynamicRouting exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function cancelForward() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Counterpart of activateForward. It sends no forward details, only the session.
                result = m_PhoneService.cancelForward(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "cancelForward exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function cancelPersonalAttendant() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Counterpart of activatePersonalAttendant. The status comes back unread.
                result = m_PhoneService.cancelPersonalAttendant(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "cancelPersonalAttendant exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The new password travels in invoke; the stored Password property is not updated here.
    ''' </summary>
    Public Function changePassword(ByVal invoke As ChangePassword) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The ChangePassword object is sent after the usual sessionId fill.
                        ' Nothing is returned when its sessionId stays Nothing.
                        result = m_PhoneService.changePassword(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "changePassword exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getDynamicRouting() As DynamicRoutingResult
        Dim result As DynamicRoutingResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Reads the routing state with the stored session. The reply is returned as
                ' received.
                result = m_PhoneService.getDynamicRouting(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getDynamicRouting exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getNbUnansweredCall() As NbUCallResult
        Dim result As NbUCallResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Returns the server's unanswered-call count result as received. Nothing means
                ' either no call was made or the call failed.
                result = m_PhoneService.getNbUnansweredCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getNbUnansweredCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getNomadicState() As NomadicStateResult
        Dim result As NomadicStateResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Reads the nomadic state. Changes to it arrive separately through OnNomadeState
                ' while the event channel is up.
                result = m_PhoneService.getNomadicState(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getNomadicState exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getPersonalAttendant() As PersonalAttendantResult
        Dim result As PersonalAttendantResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only read of the personal attendant settings. setPersonalAttendant
                ' writes them.
                result = m_PhoneService.getPersonalAttendant(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getPersonalAttendant exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getPhoneSetProgrammingCapabilities() As RallarexPhoneSetProgrammingCapabilities
        Dim result As RallarexPhoneSetProgrammingCapabilities = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only query. The capabilities object is returned without interpretation.
                result = m_PhoneService.getPhoneSetProgrammingCapabilities(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getPhoneSetProgrammingCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getSDK() As SDKResult
        Dim result As SDKResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Reads the SDK result with the stored session. createSDK, modifySDK and deleteSDK
                ' change it.
                result = m_PhoneService.getSDK(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getSDK exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getStaticState() As RallarexStaticState
        Dim result As RallarexStaticState = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Returns the phone service's static-state type, not the supervision one.
                ' PhoneStaticState events report changes to the same data.
                result = m_PhoneService.getStaticState(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getStaticState exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function nomadLogin(ByVal invoke As NomadLogin) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The NomadLogin object is sent after the sessionId fill. nomadLogout
                        ' below needs only the session.
                        result = m_PhoneService.nomadLogin(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "nomadLogin exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function nomadLogout() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only. There is no local nomadic flag to clear, so the server's reply is
                ' the only record.
                result = m_PhoneService.nomadLogout(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "nomadLogout exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function setPersonalAttendant(ByVal invoke As SetPersonalAttendant) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' SetPersonalAttendant carries the settings. Only its sessionId may be
                        ' changed here.
                        result = m_PhoneService.setPersonalAttendant(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "setPersonalAttendant exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function blindTransferCurrentCall(ByVal invoke As BlindTransferCurrentCall) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The transfer target and any other fields come from the invoke unchanged.
                        result = m_PhoneService.blindTransferCurrentCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "blindTransferCurrentCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function clearCall(ByVal invoke As ClearCallInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' ClearCallInvoke names the call to clear. clearCurrentCall below needs no
                        ' invoke.
                        result = m_PhoneService.clearCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "clearCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function clearCurrentCall() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only variant that acts on the current call.
                result = m_PhoneService.clearCurrentCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "clearCurrentCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function conferenceCall(ByVal invoke As ConferenceCallInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The conference details come from the invoke. Only sessionId may be
                        ' filled.
                        result = m_PhoneService.conferenceCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "conferenceCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function conferenceCurrentCall() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only variant for the current call.
                result = m_PhoneService.conferenceCurrentCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "conferenceCurrentCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function deflectCall(ByVal invoke As DeflectCall) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The deflect destination is taken from the invoke as given.
                        result = m_PhoneService.deflectCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deflectCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getCallCapabilities() As CallCapabilitiesResult
        Dim result As CallCapabilitiesResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only query. The result is returned unchanged.
                result = m_PhoneService.getCallCapabilities(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCallCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getCallInfo(ByVal invoke As GetCallInfo) As CallInfoResult
        Dim result As CallInfoResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' GetCallInfo selects the call. The reply is returned as a CallInfoResult,
                        ' or Nothing.
                        result = m_PhoneService.getCallInfo(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCallInfo exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getCallState() As RallarexCallState
        Dim result As RallarexCallState = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Reads the call state once. OnCallState and OnCallChange report later changes.
                result = m_PhoneService.getCallState(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCallState exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getCurrentCallCapabilities() As CurrentCallCapabilitiesResult
        Dim result As CurrentCallCapabilitiesResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only query about the current call.
                result = m_PhoneService.getCurrentCallCapabilities(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCurrentCallCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getDeviceStatus() As DeviceStatusResult
        Dim result As DeviceStatusResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' This is the same call PhoneLogin uses as a session probe. Here a code 55 in the
                ' reply is handed back to the caller, and no new login follows.
                result = m_PhoneService.getDeviceStatus(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getDeviceStatus exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getPhoneCapabilities() As RallarexPhoneCapabilities
        Dim result As RallarexPhoneCapabilities = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only query. The capabilities object is returned without interpretation.
                result = m_PhoneService.getPhoneCapabilities(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getPhoneCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getTelephonyCapabilities() As RallarexTelephonyCapabilities
        Dim result As RallarexTelephonyCapabilities = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only query, returned as received.
                result = m_PhoneService.getTelephonyCapabilities(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getTelephonyCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function groupPickup() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Takes no call reference, only the session.
                result = m_PhoneService.groupPickup(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "groupPickup exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function invokeCallBackDuringCall() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only. It acts during the current call.
                result = m_PhoneService.invokeCallBackDuringCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "invokeCallBackDuringCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function invokeIntrudeDuringCall() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only. The server's status is returned unread.
                result = m_PhoneService.invokeIntrudeDuringCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "invokeIntrudeDuringCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function makeCall(ByVal invoke As MakeCallInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The dialled destination and other call options come from the
                        ' MakeCallInvoke unchanged.
                        result = m_PhoneService.makeCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "makeCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function pickupCall(ByVal invoke As PickupCall) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' PickupCall identifies what to pick up. Only sessionId may be filled
                        ' here.
                        result = m_PhoneService.pickupCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "pickupCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function sendDTMF(ByVal invoke As SendDTMF) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The digits travel in the SendDTMF object as given. No check is made
                        ' here.
                        result = m_PhoneService.sendDTMF(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "sendDTMF exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function takeCall(ByVal invoke As TakeCallInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' TakeCallInvoke selects the call. takeCurrentCall below needs only the
                        ' session.
                        result = m_PhoneService.takeCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "takeCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function takeCurrentCall() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only variant for the current call.
                result = m_PhoneService.takeCurrentCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "takeCurrentCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function transferCall(ByVal invoke As TransferCallInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The transfer details come from the invoke. transferCurrentCall below
                        ' needs only the session and a flag.
                        result = m_PhoneService.transferCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "transferCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function transferCurrentCall(ByVal toVM As Boolean) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' toVM is passed to the server unchanged.
                result = m_PhoneService.transferCurrentCall(SessionID, toVM)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "transferCurrentCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function holdCall(ByVal invoke As HoldCallInvoke) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' HoldCallInvoke selects the call to hold. holdCurrentCall below acts on
                        ' the current one.
                        result = m_PhoneService.holdCall(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "holdCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function holdCurrentCall() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only variant for the current call.
                result = m_PhoneService.holdCurrentCall(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "holdCurrentCall exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function createSDK(ByVal invoke As CreateSDK) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' CreateSDK is sent after the sessionId fill. The status is returned
                        ' unread.
                        result = m_PhoneService.createSDK(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "createSDK exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function deleteSDK(ByVal invoke As DeleteSDK) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' DeleteSDK is sent after the sessionId fill.
                        result = m_PhoneService.deleteSDK(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteSDK exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function modifySDK(ByVal invoke As SetSDK) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The new settings travel in the SetSDK object. Only sessionId may be
                        ' filled here.
                        result = m_PhoneService.modifySDK(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "modifySDK exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getPhoneBook(ByVal invoke As GetPhoneBookInvoke) As PhoneBookResult
        Dim result As PhoneBookResult = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' GetPhoneBookInvoke carries the query. The PhoneBookResult is returned as
                        ' received.
                        result = m_PhoneService.getPhoneBook(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Log entries from this method carry the text deleteCallLog.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteCallLog exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function deleteAllCallLog() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only. It takes no filter, unlike deleteCallLog below.
                result = m_PhoneService.deleteAllCallLog(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteAllCallLog exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function deleteCallLog(ByVal invoke As DeleteCallLog) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' DeleteCallLog names the entries to delete. Only its sessionId may be
                        ' filled.
                        result = m_PhoneService.deleteCallLog(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteCallLog exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getCallLog(ByVal invoke As GetCallLogInvoke) As CallLogResult
        Dim result As CallLogResult = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' GetCallLogInvoke carries the query. The CallLogResult is returned as
                        ' received.
                        result = m_PhoneService.getCallLog(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Log entries from this method also carry the text deleteCallLog.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteCallLog exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function modifyCallLog(ByVal invoke As ModifyCallLog) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' ModifyCallLog is sent after the sessionId fill.
                        result = m_PhoneService.modifyCallLog(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "modifyCallLog exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function notifyCallLog(ByVal invoke As NotifyCallLog) As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_OxoService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' NotifyCallLog is sent after the sessionId fill. The status is returned
                        ' unread.
                        result = m_PhoneService.notifyCallLog(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "notifyCallLog exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function startRecord() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' First of the recording calls. Each of them takes only the session and returns
                ' the status as received.
                result = m_PhoneService.startRecord(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "startRecord exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function stopRecord() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Ends a recording started by startRecord.
                result = m_PhoneService.stopRecord(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "stopRecord exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function pauseRecord() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Pauses a recording. continueRecord resumes it.
                result = m_PhoneService.pauseRecord(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "pauseRecord exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function continueRecord() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Resumes a paused recording.
                result = m_PhoneService.continueRecord(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "continueRecord exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function cancelRecord() As RallarexStatus
        Dim result As RallarexStatus = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Cancels the recording. The status is returned unread.
                result = m_PhoneService.cancelRecord(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "cancelRecord exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getRecordState() As RecordStateResult
        Dim result As RecordStateResult = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Reads the recording state once. Nothing means no call was made or the call
                ' failed.
                result = m_PhoneService.getRecordState(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getRecordState exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getCallRecordCapabilities() As RallarexCallRecordCapabilities
        Dim result As RallarexCallRecordCapabilities = Nothing
        Try
            If (Not m_PhoneService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Session-only capabilities query.
                result = m_PhoneService.getCallRecordCapabilities(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCallRecordCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
#End Region

#Region "Phone Events "

    ''' <summary>
    ''' Each pair forwards an m_soapEvent event unchanged. The handlers are attached only while
    ''' m_soapEvent is set.
    ''' </summary>
    Public Event OnCallChange(ByVal EvtcallChangedState As ValtaZa.PhoneService.callChangedEvent)
    ''' <summary>
    ''' Handles relies on a WithEvents field, so assigning a new m_soapEvent moves these handlers to
    ''' the new object, and setting it to Nothing detaches them.
    ''' </summary>
    Public Sub _OnCallChange(ByVal EvtcallChangedState As ValtaZa.PhoneService.callChangedEvent) Handles m_soapEvent.OnCallChangedState
        RaiseEvent OnCallChange(EvtcallChangedState)
    End Sub
    Public Event OnCallState(ByVal EvtcallState As ValtaZa.PhoneService.CallEvent)
    Public Sub _OnCallState(ByVal EvtcallState As ValtaZa.PhoneService.CallEvent) Handles m_soapEvent.OnCallState
        RaiseEvent OnCallState(EvtcallState)
    End Sub
    Public Event OnNomadeState(ByVal EvtNomadeState As ValtaZa.PhoneService.NomadeStateEvent)
    Public Sub _OnNomadeState(ByVal EvtNomadeState As ValtaZa.PhoneService.NomadeStateEvent) Handles m_soapEvent.OnNomadeState
        RaiseEvent OnNomadeState(EvtNomadeState)
    End Sub
    Public Event OnPersonalAttendantState(ByVal EvtPersonalAttendantState As ValtaZa.PhoneService.PersonalAttendantStateEvent)
    Public Sub _OnPersonalAttendantState(ByVal EvtPersonalAttendantState As ValtaZa.PhoneService.PersonalAttendantStateEvent) Handles m_soapEvent.OnPersonalAttendantState
        RaiseEvent OnPersonalAttendantState(EvtPersonalAttendantState)
    End Sub
    Public Event OnPhoneStaticState(ByVal EvtStaticState As ValtaZa.PhoneService.PhoneStaticStateEvent)
    Public Sub _OnPhoneStaticState(ByVal EvtStaticState As ValtaZa.PhoneService.PhoneStaticStateEvent) Handles m_soapEvent.OnPhoneStaticState
        RaiseEvent OnPhoneStaticState(EvtStaticState)
    End Sub
    Public Event OnPhoneStaticState2(ByVal EvtStaticState2 As ValtaZa.PhoneService.PhoneStaticStateEvent2)
    Public Sub _OnPhoneStaticState2(ByVal EvtStaticState2 As ValtaZa.PhoneService.PhoneStaticStateEvent2) Handles m_soapEvent.OnPhoneStaticState2
        RaiseEvent OnPhoneStaticState2(EvtStaticState2)
    End Sub
    Public Event OnUnanswdCallNotif(ByVal EvtUnanswerCallNotif As UnansweredCallEvent)
    Public Sub _OnUnanswdCallNotif(ByVal EvtUnanswerCallNotif As UnansweredCallEvent) Handles m_soapEvent.OnUnanswdCallNotif
        RaiseEvent OnUnanswdCallNotif(EvtUnanswerCallNotif)
    End Sub
    ''' <summary>
    ''' Raised from PhoneLogin after a fresh login.
    ''' </summary>
    Public Event OnUserInformation(ByVal CurrentLineNumber As String)

#End Region

#Region "Messaging"

#Region "Message Service"
    ''' <summary>
    ''' This method allows to initialize and configure the xml web service
    ''' </summary>
    ''' <remarks></remarks>
    Private Function InitializeMessagingService(ByVal proxySettings As ProxySettings) As Boolean
        ' An existing proxy is kept.
        If (m_MessagingService Is Nothing) Then
            ' Created only when none exists, so a second initialisation keeps the current proxy
            ' and its address.
            m_MessagingService = RetryProxy.CreateProxy(GetType(MessagingService.XmlMessagingService))

            m_MessagingService.Proxy = proxySettings.Proxy
            m_MessagingService.ConnectionGroupName = "XmlMessagingService"

        End If
    End Function
    Private Sub _MessagingOnHostnameChange(ByVal _hostname As String) Handles m_InstanceOnMe.OnHostNameChange
        If Not m_MessagingService Is Nothing Then
            ' Rebuilt with the XmlMessaging path on each address change.
            m_MessagingService.Url = SetAddress() & "XmlMessaging"
        End If
    End Sub
    Private Sub _MessagingOnPortChange(ByVal _port As String) Handles m_InstanceOnMe.OnPortChange
        If Not m_MessagingService Is Nothing Then
            m_MessagingService.Url = SetAddress() & "XmlMessaging"
        End If
    End Sub
    Private Sub _MessagingOnPortTypeChange(ByVal _type As Integer) Handles m_InstanceOnMe.OnPortTypeChange
        If Not m_MessagingService Is Nothing Then
            m_MessagingService.Url = SetAddress() & "XmlMessaging"
        End If
    End Sub

#End Region

#Region "Message login/logout"

    ''' <summary>
    ''' Logs in the messaging Service.
    ''' The Messaging Service is a shared resource.
    ''' Therefore, the call of 'login', by an application,
    ''' has no effect on the server status as long as other applications
    ''' remain logged in.
    ''' </summary>
    ''' <returns>True if succedeed, False otherwise</returns>
    ''' <remarks></remarks>
    Public Function MessagingLogin(ByVal VMPassword As String, ByVal VMNumber As String) As Boolean
        ' Without a proxy nothing is done, and the current flag is returned unchanged.
        If (Not m_MessagingService Is Nothing) Then
            ' Normalised because Length is read below.
            If (Me.m_VMSessionID Is Nothing) Then
                Me.m_VMSessionID = ""
            End If
            ' The application event subscription is requested only while messaging is not yet
            ' marked as logged in.
            If (m_bIsMessagingServiceLogged = False) Then
                ' The VB string = treats Nothing and "" as equal, so an unset VMNumber matches
                ' an empty UserLogin. The application subscription starts only for the user's
                ' own mailbox.
                If (VMNumber = Me.UserLogin) Then
                    Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "Messaging EventSubscription")
                    EventStartSubscribe()
                End If
            End If
            If (Me.m_VMSessionID.Length = 0) Then
                Dim _loginResult As MessagingService.RallarexSessionResult
                Try
                    ' The credentials are kept once login returns, whatever state it reports.
                    ' MessagingSubscription uses them to log in again.
                    _loginResult = m_MessagingService.login(VMPassword, VMNumber)
                    m_VMPassword = VMPassword
                    m_VMNumber = VMNumber

                    ' state is read through Value; when it holds no value this throws and is
                    ' logged. Only LOGGED yields a session.
                    If _loginResult.state.Value = MessagingService.IMState.LOGGED Then
                        ' The session and the flag change only on LOGGED. Any other state leaves
                        ' the session empty and the flag as it was.
                        Me.VMSessionID = _loginResult.sessionId
                        m_bIsMessagingServiceLogged = True
                    End If

                    ' If the subscribe id has not arrived yet, MessagingSubscription makes no
                    ' server call and the done flag stays False.
                    If m_MessagingEventSubscriptionDone = False AndAlso Me.m_VMSessionID.Length <> 0 Then
                        ' The session is passed as the SubscribeID argument. Inside
                        ' MessagingSubscription that argument is used only for the retry call, and
                        ' the request itself takes m_EventSubscribeID.
                        MessagingSubscription(Me.m_VMSessionID)
                    End If
                Catch ex As Exception
                    Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Messaging Login exception occur: " & ex.ToString)
                End Try
            Else
                ' A stored session is trusted without a server check.
                m_bIsMessagingServiceLogged = True
            End If
        End If
        ' Exceptions from login are caught above, so this method returns the flag instead of
        ' throwing for them.
        Return m_bIsMessagingServiceLogged
    End Function

    ''' <summary>
    ''' Logs out the Xml Messaging Service
    ''' </summary>
    ''' <remarks></remarks>
    Public Function MessagingLogout() As Boolean
        Try
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_INF, TorviRen.Category.CAT_PUB, "MessageingLogout - start")
            If (Not m_MessagingService Is Nothing) Then
                ' Cleared first, so the method returns False whenever the proxy exists.
                m_bIsMessagingServiceLogged = False
                ' Without a voicemail session, neither unsubscribe nor logout is sent.
                If Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                    ' Unsubscribe goes first because it needs the session that logout ends.
                    MessagingUnSubscription()
                    ' Logout follows the unsubscribe, which itself makes no server call unless a
                    ' subscription was marked done.
                    m_MessagingService.logout(VMSessionID)
                    ' Cleared so that the next MessagingLogin performs a real server login.
                    VMSessionID = String.Empty
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Logout exception occur: " & ex.ToString)
            ' Cleared on failure too, so the next MessagingLogin logs in afresh.
            Me.VMSessionID = String.Empty
        End Try
        Return m_bIsMessagingServiceLogged
    End Function
#End Region

#Region "Messaging subscription"

    Private Sub MessagingSubscription(ByVal SubscribeID As String)
        Dim Status As MessagingService.RallarexStatus
        Dim _subInvoke As New MessagingService.SubscribeInvoke()
        Try
            ' Without a proxy, or with a Nothing session, this does nothing.
            If (Not m_MessagingService Is Nothing AndAlso Not m_VMSessionID Is Nothing) Then
                If (m_VMSessionID.Length = 0) Then
                    ' The re-login uses the voicemail password and number stored by the last
                    ' MessagingLogin that got a reply from the server.
                    MessagingLogin(m_VMPassword, m_VMNumber)
                End If
                ' Same Not precedence as in PhoneSubscription. Both the application id and a
                ' voicemail session are required.
                If (Not m_EventSubscribeID = -1 And Not m_VMSessionID.Length = 0) Then
                    _subInvoke.sessionId = m_VMSessionID
                    _subInvoke.subscribeId = m_EventSubscribeID
                    ' Unlike PhoneSubscription, no event is raised on success, and a WebException
                    ' is only logged, not treated as the link going down.
                    Status = m_MessagingService.subscribe(_subInvoke)
                    ' Codes other than 0 and 55 leave the done flag False without a retry.
                    Select Case Status.code
                        Case 0                      'All Right
                            m_MessagingEventSubscriptionDone = True

                        Case 55                     'No signification
                            ' Clears the session and retries, which logs in again with the
                            ' stored voicemail credentials. This repeats while subscribe
                            ' answers 55.
                            m_VMSessionID = ""
                            MessagingSubscription(SubscribeID)
                    End Select
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Messaging Events Subscription exception occur: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Also handles OnUnSubscription, so raising that event undoes both the phone and the
    ''' messaging subscriptions.
    ''' </summary>
    Private Sub MessagingUnSubscription() Handles m_InstanceOnMe.OnUnSubscription
        Dim Status As MessagingService.RallarexStatus
        Try
            If (Not m_MessagingService Is Nothing AndAlso Not m_VMSessionID Is Nothing) Then
                If Not m_EventSubscribeID = -1 And Not m_VMSessionID.Length = 0 And m_MessagingEventSubscriptionDone Then
                    ' The status is not examined. The flag is cleared once the call returns.
                    Status = m_MessagingService.unsubscribe(m_VMSessionID)
                    m_MessagingEventSubscriptionDone = False
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Messaging Events UnSubscription exception occur: " & ex.ToString)
        End Try
    End Sub

#End Region

#Region "Play Message"

    Public Function append() As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            ' Playback calls need a non-empty voicemail session; without one, Nothing is
            ' returned and no call is made.
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' The reply comes back as an IMResult, unread.
                result = m_MessagingService.append(VMSessionID)
            End If

        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "append exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function cancel() As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Same session test as append. The reply is returned unread.
                result = m_MessagingService.cancel(VMSessionID)
            End If
        Catch ex As Exception
            ' Log entries from cancel carry the text append.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "append exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function forward(ByVal pPhoneNumber As String, ByVal pMessageId As String) As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' The phone number and message id are passed through without checks.
                result = m_MessagingService.forward(VMSessionID, pPhoneNumber, pMessageId)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "forward exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function forwardNoHeader(ByVal pMessageId As String, ByVal pDestinations() As MessagingService.IMDestination, ByVal pHeaders As MessagingService.IMSendHeaders) As MessagingService.IMForwardNoHeaderResult
        Dim result As MessagingService.IMForwardNoHeaderResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' pDestinations and pHeaders are passed through as given. Nothing values reach the
                ' server call as they are.
                result = m_MessagingService.forwardNoHeader(VMSessionID, pMessageId, pDestinations, pHeaders)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "forwardNoHeader exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function pause() As MessagingService.IMPauseResult
        Dim result As MessagingService.IMPauseResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Returns the pause result as the server sent it.
                result = m_MessagingService.pause(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "pause exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function play(ByVal pMessageId As String) As MessagingService.IMPlayResult
        Dim result As MessagingService.IMPlayResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' The two empty strings are sent as they are.
                result = m_MessagingService.play(VMSessionID, String.Empty, pMessageId, String.Empty)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "play exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function record() As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' An empty string is sent as the second argument.
                result = m_MessagingService.record(VMSessionID, String.Empty)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "record exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function [send](ByVal pDestinations() As MessagingService.IMDestination, ByVal pHeaders As MessagingService.IMSendHeaders) As MessagingService.IMSendResult
        Dim result As MessagingService.IMSendResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Destinations and headers go to the server unchanged. The send result is returned
                ' as received.
                result = m_MessagingService.send(VMSessionID, pDestinations, pHeaders)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "send exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The brackets let the method use the name stop, which is a Visual Basic keyword.
    ''' </summary>
    Public Function [stop]() As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                result = m_MessagingService.stop(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "stop exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    '
    '	Advanced Play Service
    '

    Public Function fastbackward() As MessagingService.IMFastBackwardResult
        Dim result As MessagingService.IMFastBackwardResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Returns the server's fast-backward result as received.
                result = m_MessagingService.fastbackward(VMSessionID)
            End If
        Catch ex As Exception
            ' Log entries from this method carry the text callback.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "callback exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function callback(ByVal pPhoneNumber As String, ByVal pMessageId As String, ByVal pBlocking As Boolean) As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' pBlocking is passed on unchanged, along with the number and the message id.
                result = m_MessagingService.callback(VMSessionID, pPhoneNumber, pMessageId, pBlocking)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "callback exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function fastforward() As MessagingService.IMFastForwardResult
        Dim result As MessagingService.IMFastForwardResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Returns the fast-forward result as received.
                result = m_MessagingService.fastforward(VMSessionID)
            End If
        Catch ex As Exception
            ' Log entries from this method carry the text callback as well.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "callback exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function modifyVoiceMail(ByVal itemId As String, ByVal newState As MessagingService.ChangeVoiceMailState) As MessagingService.RallarexStatus
        Dim result As MessagingService.RallarexStatus = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Built from the voicemail session, not the phone session, so MessagingLogin
                ' must have succeeded first.
                Dim params As New MessagingService.ModifyVoiceMail()
                params.itemId = itemId
                params.newState = newState
                params.sessionId = VMSessionID
                ' itemId and newState are copied into a fresh invoke object for each call.
                result = m_MessagingService.modifyVoiceMail(params)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "modifyVoiceMail exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

#End Region

#Region "Management"

    Public Function hangup() As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' Requires a non-empty voicemail session, like the playback calls. The result is
                ' returned unread.
                result = m_MessagingService.hangup(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "hangup exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Sub deleteAllMessages()
        Try
            ' Management calls reject only Nothing, so an empty voicemail session is still
            ' sent. These Subs give the caller no sign of failure.
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                m_MessagingService.deleteAllMessages(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteAllMessages exception occur: " & ex.ToString)
        End Try
    End Sub

    Public Sub deleteMessages(ByVal pMessageIdList() As String)
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' pMessageIdList is passed as given, including Nothing or an empty array.
                m_MessagingService.deleteMessages(VMSessionID, pMessageIdList)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "deleteMessages exception occur: " & ex.ToString)
        End Try
    End Sub

    Public Function getCapabilities() As MessagingService.IMCapabilities
        Dim result As MessagingService.IMCapabilities = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' Returns the capabilities as received. An empty session is still sent.
                result = m_MessagingService.getCapabilities(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCapabilities exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getCounters() As MessagingService.IMMsgCounters
        Dim result As MessagingService.IMMsgCounters = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' Message counters as the server reports them. loadMessages returns the same type.
                result = m_MessagingService.getCounters(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getCounters exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getDraftUrl() As MessagingService.IMGetResult
        Dim result As MessagingService.IMGetResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' Returns the draft URL result unchanged.
                result = m_MessagingService.getDraftUrl(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getDraftUrl exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The paging arguments are passed to the server unchanged.
    ''' </summary>
    Public Function getMessages(ByVal pIndex As Int32, ByVal pNbItems As Int32) As MessagingService.IMMsgHeader()
        Dim result As MessagingService.IMMsgHeader() = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' An empty session is still sent here. Nothing means either no call was made or
                ' the call failed.
                result = m_MessagingService.getMessages(VMSessionID, pIndex, pNbItems)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getMessages exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getMessageUrl(ByVal pMessageId As String) As String()
        Dim result As String() = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' Returns the URL array as received. It may be Nothing.
                result = m_MessagingService.getMessageUrl(VMSessionID, pMessageId)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getMessageUrl exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function getStatus() As MessagingService.IMResult
        Dim result As MessagingService.IMResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' Status query with the voicemail session.
                result = m_MessagingService.getStatus(VMSessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "getStatus exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' This method loads new messages into the server inbox if needed and returns
    ''' the number of new messages by media type.
    ''' </summary>
    ''' <param name="pFilters">filters to apply on messages to be loaded into the 
    ''' server inbox</param>
    ''' <returns>number of new messages by media type </returns>
    ''' <remarks></remarks>
    Public Function loadMessages(ByVal pFilters() As MessagingService.IMMsgType) As MessagingService.IMMsgCounters
        Dim result As MessagingService.IMMsgCounters = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing Then
                ' pFilters is passed through unchanged. The counters come back from the server.
                result = m_MessagingService.loadMessages(VMSessionID, pFilters)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "loadMessages exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

#End Region

#End Region

#Region "Mailbox"

    Public Function getMailBox() As MessagingService.GetMailBoxResult
        Dim result As MessagingService.GetMailBoxResult = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                result = m_MessagingService.getMailBox(VMSessionID)
            End If
        Catch ex As Exception
            ' Log entries from this method carry the text notifyVoiceMail.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "notifyVoiceMail exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function setMailBox(ByVal mode As MessagingService.MailBoxMode) As MessagingService.RallarexStatus
        Dim result As MessagingService.RallarexStatus = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' A new invoke is built for each call. Only the mode and the voicemail session are
                ' set.
                Dim params As New MessagingService.SetMailBoxInvoke()
                params.mode = mode
                params.sessionId = VMSessionID
                result = m_MessagingService.setMailBox(params)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "setMailBox exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function notifyVoiceMail(ByVal eMailAddress As String, ByVal options As MessagingService.NotifyVoiceMailOptions) As MessagingService.RallarexStatus
        Dim result As MessagingService.RallarexStatus = Nothing
        Try
            If Not m_MessagingService Is Nothing AndAlso Not m_MessagingService Is Nothing AndAlso Not VMSessionID Is Nothing AndAlso VMSessionID.Length <> 0 Then
                ' A new invoke is built. The e-mail address and options are copied in unchecked,
                ' and the session comes from VMSessionID.
                Dim params As New MessagingService.NotifyVoiceMail()
                params.eMailAddress = eMailAddress
                params.sessionId = VMSessionID
                params.options = options
                result = m_MessagingService.notifyVoiceMail(params)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "notifyVoiceMail exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

#End Region

#Region "XmlMessaging Events "

    Public Event OnMailNotif(ByVal EvtMailNotif As MessagingService.MailNotifEvent)
    Public Sub _OnMailNotif(ByVal EvtMailNotif As MessagingService.MailNotifEvent) Handles m_soapEvent.OnMailNotif
        ' Forwards the mail notification unchanged, like the phone event pairs above.
        RaiseEvent OnMailNotif(EvtMailNotif)
    End Sub
    Public Event OnMailBoxState(ByVal EvtMailBoxState As MessagingService.MailBoxStateEvent)
    Public Sub _OnMailBoxState(ByVal EvtMailBoxState As MessagingService.MailBoxStateEvent) Handles m_soapEvent.OnMailBoxState
        ' Forwards the mailbox state event unchanged.
        RaiseEvent OnMailBoxState(EvtMailBoxState)
    End Sub

#End Region

#Region "Supervision Service"

#Region "Supervision Service Initialization"
    ''' <summary>
    ''' This method allows to initialize and configure the xml web service
    ''' </summary>
    ''' <remarks></remarks>
    Private Function InitializeSupervisionService(ByVal proxySettings As ProxySettings) As Boolean
        ' Replaces any earlier supervision proxy without a check.
        m_SupervisionService = RetryProxy.CreateProxy(GetType(SupervisionService.XmlSupervisionService))

        m_SupervisionService.Proxy = proxySettings.Proxy
        m_SupervisionService.ConnectionGroupName = "XmlSupervisionService"

        If (Me.SessionID Is Nothing) Then
            Me.SessionID = ""
        End If
    End Function


    Private Sub _SupervisionOnHostnameChange(ByVal _hostname As String) Handles m_InstanceOnMe.OnHostNameChange
        If (Not m_SupervisionService Is Nothing) Then
            ' Rebuilt with the XmlSupervision path on each address change.
            m_SupervisionService.Url = SetAddress() & "XmlSupervision"
        End If
    End Sub
    Private Sub _SupervisionOnPortChange(ByVal _port As String) Handles m_InstanceOnMe.OnPortChange
        If (Not m_SupervisionService Is Nothing) Then
            m_SupervisionService.Url = SetAddress() & "XmlSupervision"
        End If
    End Sub
    Private Sub _SupervisionOnPortTypeChange(ByVal _type As Integer) Handles m_InstanceOnMe.OnPortTypeChange
        If (Not m_SupervisionService Is Nothing) Then
            m_SupervisionService.Url = SetAddress() & "XmlSupervision"
        End If
    End Sub
#End Region

#Region "Supervision methods"
    ''' <summary>
    ''' Fills the session the same way as setOXOUserProfile, on the supervision proxy.
    ''' </summary>
    Public Function Supervise(ByVal Invoke As SupervisionService.Invoke) As SupervisionService.SuperviseResult
        Dim result As SupervisionService.SuperviseResult = Nothing
        Try
            If (Not m_SupervisionService Is Nothing) Then
                If Not Invoke Is Nothing Then
                    If Not Invoke.sessionId Is Nothing Then
                        If Invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                Invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            Invoke.sessionId = SessionID
                        End If
                    End If
                    If Not Invoke.sessionId Is Nothing Then
                        ' Invoke is sent after the sessionId fill. The SuperviseResult comes back
                        ' unread.
                        result = m_SupervisionService.supervise(Invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Supervise exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function Synchronize(ByVal Invoke As SupervisionService.Invoke) As SupervisionService.SynchronizeResult
        Dim result As SupervisionService.SynchronizeResult = Nothing
        Try
            If (Not m_SupervisionService Is Nothing) Then
                If Not Invoke Is Nothing Then
                    If Not Invoke.sessionId Is Nothing Then
                        If Invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                Invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            Invoke.sessionId = SessionID
                        End If
                    End If
                    If Not Invoke.sessionId Is Nothing Then
                        ' Same fill, then synchronize. The arrays in the reply may be Nothing.
                        result = m_SupervisionService.synchronize(Invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Log entries from this method carry the text Supervise.
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Supervise exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function Unsupervise(ByVal Invoke As SupervisionService.Invoke) As SupervisionService.SuperviseResult
        Dim result As SupervisionService.SuperviseResult = Nothing
        Try
            If (Not m_SupervisionService Is Nothing) Then
                If Not Invoke Is Nothing Then
                    If Not Invoke.sessionId Is Nothing Then
                        If Invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                Invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            Invoke.sessionId = SessionID
                        End If
                    End If
                    If Not Invoke.sessionId Is Nothing Then
                        ' Same fill, then unsupervise. The reply has the same type as the reply to
                        ' Supervise.
                        result = m_SupervisionService.unsupervise(Invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "Unsupervise exception occur: " & ex.ToString)
        End Try
        Return result
    End Function
#End Region

#Region "Supervision Subscriber Methods"
    Public Function subscribe() As SupervisionService.RallarexStatus
        Dim result As SupervisionService.RallarexStatus = Nothing
        ' The invoke is created here, so the Nothing test below always passes, and sessionId
        ' can come only from the stored SessionID.
        Dim invoke As New SupervisionService.SubscribeInvoke()
        Try
            If (Not m_SupervisionService Is Nothing) Then
                If Not invoke Is Nothing Then
                    If Not invoke.sessionId Is Nothing Then
                        If invoke.sessionId.Length = 0 Then
                            If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                                invoke.sessionId = SessionID
                            End If
                        End If
                    Else
                        If Not SessionID Is Nothing AndAlso SessionID.Length <> 0 Then
                            invoke.sessionId = SessionID
                        End If
                    End If
                    ' Without an application subscription id, subscribeId keeps its generated
                    ' default. This subscription is tracked by no flag, and Logout does not
                    ' undo it.
                    If m_EventSubscribeID <> -1 Then
                        invoke.subscribeId = m_EventSubscribeID
                    End If
                    If Not invoke.sessionId Is Nothing Then
                        ' The status is returned unread. A Nothing result means the call was
                        ' skipped or failed.
                        result = m_SupervisionService.subscribe(invoke)
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "subscribe exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function unsubscribe() As SupervisionService.RallarexStatus
        Dim result As SupervisionService.RallarexStatus = Nothing
        Try
            If (Not m_SupervisionService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Takes only the session and does not depend on m_EventSubscribeID.
                result = m_SupervisionService.unsubscribe(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "unsubscribe exception occur: " & ex.ToString)
        End Try
        Return result
    End Function

    Public Function snapshot() As SupervisionService.SynchronizeResult
        Dim result As SupervisionService.SynchronizeResult = Nothing
        Try
            If (Not m_SupervisionService Is Nothing AndAlso Not SessionID Is Nothing) Then
                ' Returns the same result type as Synchronize, but needs only the session.
                result = m_SupervisionService.snapshot(SessionID)
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ASM_COMMON_VALTAZA_XMLSERVICE, TorviRen.Severity.SEV_MAJ, TorviRen.Category.CAT_SUP, "snapshot exception occur: " & ex.ToString)
        End Try
        Return result
    End Function


#Region "XmlSupervision Events"

    Public Event OnSupervisions(ByVal EvtSupervisions() As SupervisionService.Supervision)
    Public Sub _OnSupervisions(ByVal EvtSupervisions() As SupervisionService.Supervision) Handles m_soapEvent.OnSupervisions
        ' The same array object is passed on, so a handler that changes its elements changes what
        ' later handlers see.
        RaiseEvent OnSupervisions(EvtSupervisions)
    End Sub
    Public Event OnDevices(ByVal EvtDevices() As SupervisionService.Device)
    Public Sub _OnDevices(ByVal EvtDevices() As SupervisionService.Device) Handles m_soapEvent.OnDevices
        ' Forwards the device-change array as the same object.
        RaiseEvent OnDevices(EvtDevices)
    End Sub

#End Region
#End Region

#End Region

End Class 'End Class XMLServices
