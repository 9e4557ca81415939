' Keeps a site's device list in step with a remote supervision service and reports connection
' state changes to subscribers of ConnectionStatusChangeEventHandler. Connect subscribes and then
' takes a snapshot of current supervisions; later pushes from the service arrive through the
' handlers at the end, which add, update or remove Device entries matched by Number. Subscribe,
' Snapshot and UnSubscribe each re-read the service object from the supervision session's
' extension item at index 1 before calling it. The inherited m_bIsConnected flag is set by a
' successful subscribe and cleared by unsubscribe or by any caught exception. A status code of 55
' empties the service's SessionID in all three calls.
Imports ValtaZa.Supervision.Listeners
Imports system.Collections
Imports TorviRen
Imports ValtaZa.SupervisionService

Namespace Supervision.Listeners
    Public Class HttpSoapEventLocalListener
        Inherits HttpSoapEventListener
        Implements IListener


        ''' <summary>
        ''' Declared WithEvents, so each reassignment moves the Handles subscriptions below to the
        ''' new object, and setting it to Nothing in Dispose detaches them.
        ''' </summary>
        Dim WithEvents service As XMLServices
        Private m_site As Site

        ''' <summary>
        ''' Copied from the site in the constructor, so later changes to the site's address or port
        ''' are not seen here.
        ''' </summary>
        Private m_Hostname As String
        Private m_Port As String

        Private m_WebProxy As System.Net.IWebProxy

        ''' <summary>
        ''' Raised with InService after a successful subscribe and with OutOfService on unsubscribe,
        ''' on failure and on service events.
        ''' </summary>
        Public Event ConnectionStatusChangeEventHandler(ByVal sender As Object, ByVal e As ConnectionStatusEventArgs) Implements IListener.ConnectionStatusChangeEventHandler
        Dim m_supervision As SupervisionManager

        ''' <summary>
        ''' The site must not be Nothing because its fields are read at once; if its Supervision is
        ''' Nothing, Subscribe, Snapshot and UnSubscribe do nothing apart from flag changes.
        ''' </summary>
        Public Sub New(ByVal site As Site, Optional ByVal proxy As System.Net.IWebProxy = Nothing)
            MyBase.New()
            Me.m_site = site
            Me.m_Hostname = m_site.IPAddress
            Me.m_Port = m_site.Port
            Me.m_supervision = m_site.Supervision
        End Sub

        ''' <summary>
        ''' Standard dispose pattern: managed cleanup runs, then finalization is suppressed.
        ''' </summary>
        Public Overloads Sub Dispose() Implements IListener.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ' IDisposable
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If Not m_disposed Then
                If disposing Then
                    ' Unsubscribes only when currently connected, so disposing an idle listener
                    ' makes no service call.
                    If Me.m_bIsConnected Then
                        UnSubscribe()
                    End If
                    service = Nothing
                End If
                ' Add code here to release the unmanaged resource.
            End If
            ' Set outside the disposing branch, so a second Dispose call does nothing.
            Me.m_disposed = True
        End Sub

#Region "Public"

        Public Function Connect() As Boolean Implements IListener.Connect
            MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sInfo, TorviRen.Category.cConnection, "Supervision Local Listener Connect request for site " & Me.m_site.GUID)

            ' Order matters: the subscription is made before the snapshot so that changes after
            ' the snapshot still arrive as events; the snapshot runs even when subscribing failed.
            Subscribe()

            MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sInfo, TorviRen.Category.cConnection, "Subscribe done for Local Site " & Me.m_site.GUID)

            Snapshot()

            MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sInfo, TorviRen.Category.cConnection, "Snapshot done for Local Site " & Me.m_site.GUID)
            ' Reflects the subscribe result, or False if the snapshot threw, since its catch
            ' clears the flag.
            Return Me.m_bIsConnected
        End Function

#End Region

#Region "Impl HttpSoapEventListener"
        Public Overrides Sub Subscribe()
            Try
                ' Skips everything when already connected, so a repeated call neither subscribes
                ' twice nor raises InService again.
                If m_bIsConnected = False Then
                    If m_supervision IsNot Nothing Then
                        If (m_supervision.Session IsNot Nothing) Then
                            ' The Count guard keeps an empty extension list from being indexed.
                            If m_supervision.Session.ExtensionItems.Count > 0 Then
                                service = m_supervision.Session.ExtensionItems(1I).session
                                If (Me.service IsNot Nothing) Then
                                    Dim response As SupervisionService.RallarexStatus = Me.service.subscribe()
                                    If (response IsNot Nothing) Then
                                        ' Code 0 is treated as success; any other code leaves the
                                        ' listener disconnected.
                                        If (response.code = 0I) Then
                                            Me.m_bIsConnected = True
                                            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.InService))
                                        Else
                                            MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sInfo, TorviRen.Category.cConnection, "Supervision Listener Connect response error: Code " & response.code.ToString() & " - Label " & response.label)
                                            ' On code 55 the service's SessionID is emptied as
                                            ' well as logged.
                                            If (response.code = 55I) Then
                                                Me.service.SessionID = String.Empty
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As System.Web.Services.Protocols.SoapHeaderException
                Me.m_bIsConnected = False
                MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sError, TorviRen.Category.cError, ex.ToString())
            Catch ex As System.Exception
                Me.m_bIsConnected = False
                MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sError, TorviRen.Category.cError, ex.ToString())
            End Try
        End Sub

        Public Overrides Sub Snapshot()
            Try
                If m_supervision IsNot Nothing Then
                    If (m_supervision.Session IsNot Nothing) Then
                        If m_supervision.Session.ExtensionItems.Count > 0 Then
                            service = m_supervision.Session.ExtensionItems(1I).session
                            If (Me.service IsNot Nothing) Then
                                ' Each returned supervision is matched to a site device by number
                                ' and the first match is updated; an unmatched number gets a new
                                ' device. For example, with numbers 100 and 200 returned and only
                                ' 100 on the site, device 100 is updated and 200 is added without
                                ' UpdateDevice being called on it.
                                Dim response As SupervisionService.SynchronizeResult = Me.service.snapshot()
                                If (response IsNot Nothing) Then
                                    If (response.status IsNot Nothing) Then
                                        If (response.status.code = 0I) Then
                                            If (response.supervisions IsNot Nothing) Then
                                                For Each supervision As SupervisionService.Supervision In response.supervisions
                                                    Dim bFound As Boolean = False
                                                    For Each davice As Device In m_site.Devices
                                                        If (davice.Number.Equals(supervision.number)) Then
                                                            davice.UpdateDevice(supervision)
                                                            bFound = True
                                                            Exit For
                                                        End If
                                                    Next davice

                                                    If bFound = False Then
                                                        m_site.Devices.AddDevice(New Device("", "", supervision.number, m_site))
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' A non-zero status is only logged; the connection
                                            ' flag is left unchanged.
                                            MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sInfo, TorviRen.Category.cConnection, "Supervision Listener snapshot response error: Code " & response.status.code.ToString() & " - Label " & response.status.label)
                                            If (response.status.code = 55I) Then
                                                Me.service.SessionID = String.Empty
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As System.Exception
                ' Any failure here marks the listener disconnected even if the subscribe before it
                ' succeeded.
                Me.m_bIsConnected = False
                MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sError, TorviRen.Category.cError, ex.ToString())
            End Try
        End Sub

        Public Function Disconnect() As Boolean Implements IListener.Disconnect
            UnSubscribe()
            ' UnSubscribe clears the flag on every path, so this returns True.
            Return Not Me.m_bIsConnected
        End Function

        ''' <summary>
        ''' Not guarded by m_bIsConnected: the service's unsubscribe is called whenever a service is
        ''' available.
        ''' </summary>
        Public Overrides Sub UnSubscribe()
            Try
                If (m_supervision IsNot Nothing) Then
                    If (m_supervision.Session IsNot Nothing) Then
                        If (m_supervision.Session.ExtensionItems.Count > 0) Then
                            Me.service = Me.m_supervision.Session.ExtensionItems(1I).session
                            If (service IsNot Nothing) Then
                                Dim response As SupervisionService.RallarexStatus = service.unsubscribe()
                                If (response IsNot Nothing) Then
                                    ' OutOfService is raised for any non-null response, including
                                    ' one carrying an error code.
                                    RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
                                    If (response.code <> 0I) Then
                                        MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sInfo, TorviRen.Category.cConnection, "Supervision Listener Disconnect response error: Code " & response.code.ToString() & " - Label " & response.label)
                                        If (response.code = 55I) Then
                                            service.SessionID = String.Empty
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Cleared even when no session or service was found, so the listener counts as
                ' disconnected afterwards.
                Me.m_bIsConnected = False
            Catch ex As System.Exception
                MyGLog.Add(TorviRen.Assembly.AFBL, TorviRen.Severity.sError, TorviRen.Category.cError, ex.ToString())
                Me.m_bIsConnected = False
                ' On an exception, OutOfService is still raised so that observers do not stay on
                ' InService.
                RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
            End Try
        End Sub

#End Region

#Region "Service events"
        ''' <summary>
        ''' UnSubscribe may already have raised OutOfService, so subscribers can receive it twice.
        ''' </summary>
        Public Sub OnMonitoringStop() Handles service.MonitoringStop
            UnSubscribe()
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
        End Sub

        ''' <summary>
        ''' InService is raised even when Subscribe was skipped or failed, so this event does not
        ''' prove the subscription succeeded.
        ''' </summary>
        Public Sub OnMonitor() Handles service.PhoneEventSubscribed
            Subscribe()
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.InService))
        End Sub

        ''' <summary>
        ''' Uses the same match-by-number update or add as Snapshot; null entries in the array are
        ''' skipped.
        ''' </summary>
        Public Sub OnSupervisions(ByVal EvtSupervisions() As ValtaZa.SupervisionService.Supervision) Handles service.OnSupervisions

            If (EvtSupervisions IsNot Nothing) Then
                For Each Supervision As ValtaZa.SupervisionService.Supervision In EvtSupervisions
                    If (Supervision IsNot Nothing) Then

                        Dim bFound As Boolean = False
                        For Each davice As Device In m_site.Devices
                            If (davice.Number.Equals(Supervision.number)) Then
                                davice.UpdateDevice(Supervision)
                                bFound = True
                                Exit For
                            End If
                        Next davice

                        If (bFound = False) Then
                            m_site.Devices.AddDevice(New Device("", "", Supervision.number, m_site))
                        End If
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' MODIFIED updates a matching device or adds and reports a new one; DELETED removes a
        ''' matching device and ignores unknown numbers; ADDED always adds; any other status is
        ''' ignored.
        ''' </summary>
        Public Sub OnDevices(ByVal EvtDevices() As SupervisionService.Device) Handles service.OnDevices

            If (EvtDevices IsNot Nothing) Then
                For Each EvtDevice As SupervisionService.Device In EvtDevices
                    Select Case EvtDevice.status
                        Case SupervisionService.RallarexDeviceStatus.MODIFIED, SupervisionService.RallarexDeviceStatus.DELETED
                            Dim bFound As Boolean = False
                            For Each davice As Device In m_site.Devices
                                If (davice.Number.Equals(EvtDevice.number)) Then
                                    If EvtDevice.status = SupervisionService.RallarexDeviceStatus.DELETED Then
                                        ' Exit For follows right after the removal, so enumeration
                                        ' does not continue over the changed collection.
                                        m_site.Devices.RemoveDevice(davice)
                                    Else
                                        m_site.Devices.DoDeviceModified(New DeviceEventArgs(davice))
                                    End If
                                    bFound = True
                                    Exit For
                                End If
                            Next

                            ' The status check keeps a DELETED event for an unknown number from
                            ' creating a device.
                            If (bFound = False And EvtDevice.status = SupervisionService.RallarexDeviceStatus.MODIFIED) Then

                                Dim newD As New Device("", "", EvtDevice.number, m_site)
                                m_site.Devices.AddDevice(newD)
                                m_site.Devices.DoDeviceModified(New DeviceEventArgs(newD))
                            End If
                        Case SupervisionService.RallarexDeviceStatus.ADDED
                            ' Adds without first looking for an existing device with that number.
                            m_site.Devices.AddDevice(New Device("", "", EvtDevice.number, m_site))
                    End Select
                Next
            End If
        End Sub
#End Region

    End Class

End Namespace
