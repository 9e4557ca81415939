' Keeps one site under supervision through a web service session taken from the site's supervision
' manager, with the inherited worker thread started by the constructor. Connect and Disconnect
' only raise a request through the shared reset events and then poll until the matching answer
' event is set. Supervise, UnSupervise and Synchronize make the service calls and set those answer
' events. Supervise logs in when the session has no ID, and an INVALID_SESSION reply clears the ID
' so the next Supervise logs in again. Synchronize merges the service's device and supervision
' lists into the site's device collection by device number.
Imports System.Threading
Namespace Supervision.Listeners
Public Class PoolingLocalListener
    Inherits PoolingListener
    Implements IListener

    ''' <summary>
    ''' Service session of extension item 1, reassigned from m_supervision each time Supervise,
    ''' UnSupervise or Synchronize finds one, so a replaced session object is picked up on the next
    ''' call.
    ''' </summary>
    Private service As XMLServices

    Private m_site As Site



#Region "IListener implementation"

    Private m_Hostname As String
    Private m_Port As String
    ''' <summary>
    ''' Optional proxy from the constructor; Nothing when the caller passes none.
    ''' </summary>
    Private m_WebProxy As Net.IWebProxy
    ''' <summary>
    ''' Supervision manager of the site, captured once in the constructor; every service call
    ''' reaches the session only through it, so a site whose manager is Nothing is never supervised.
    ''' </summary>
    Private m_supervision As SupervisionManager

    ''' <summary>
    ''' Address, port and supervision manager are read from the site before StartThread, so these
    ''' fields are already set when the worker thread begins.
    ''' </summary>
    Public Sub New(ByVal site As Site, Optional ByVal proxy As Net.IWebProxy = Nothing)
        m_site = site
        m_Hostname = m_site.IPAddress
        m_Port = m_site.Port
        m_WebProxy = proxy

        m_supervision = m_site.Supervision

        StartThread()
    End Sub

    'IDisposable
    Public Overloads Sub Dispose() Implements IListener.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' m_disposed guards StopThread so repeated Dispose calls stop the thread only once; the
    ''' disposing flag itself is not consulted.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not m_disposed Then
            StopThread()
        End If
        m_disposed = True
    End Sub

    Public Event ConnectionStatusChangeEventHandler(ByVal sender As Object, ByVal e As ConnectionStatusEventArgs) Implements IListener.ConnectionStatusChangeEventHandler

    ''' <summary>
    ''' Raises the connect request and clears the disconnect-side events, then polls: each pass
    ''' waits up to 100 ms for m_EventConnected (returns True) and then up to 100 ms for
    ''' m_EventDisconnect (returns False), so an answer is noticed within about 200 ms. If the
    ''' worker thread ends first, the loop exits and the function returns the Boolean default,
    ''' False.
    ''' </summary>
    Public Function Connect() As Boolean Implements IListener.Connect
        m_EventConnect.Set()
        m_EventDisconnect.Reset()
        m_EventDisconnected.Reset()
        While m_WorkerThread.IsAlive
            If WaitHandle.WaitAll(New ManualResetEvent() {m_EventConnected}, 100, True) Then
                Return True
            ElseIf WaitHandle.WaitAll(New ManualResetEvent() {m_EventDisconnect}, 100, True) Then
                Return False
            End If
        End While
    End Function

    ''' <summary>
    ''' Does nothing while m_bIsConnected is True, so calls after a success make no service request.
    ''' Otherwise it sends a supervise request and, on SUCCESS, marks the listener connected and
    ''' answers a pending Connect.
    ''' </summary>
    Public Overrides Sub Supervise()
        Try
            If m_bIsConnected = False Then
                If m_supervision Is Nothing Then
                Else
                    If m_supervision.Session Is Nothing Then
                    Else
                        If m_supervision.Session.ExtensionItems.Count > 0 Then
                            service = m_supervision.Session.ExtensionItems(1).session
                            If Not service Is Nothing Then
                                Dim lSupervise As New ValtaZa.SupervisionService.Invoke
                                ' The request carries empty site and line arrays rather than
                                ' Nothing.
                                lSupervise.sites = Array.CreateInstance(GetType(Int32), 0)
                                lSupervise.sites.Initialize()
                                lSupervise.lines = Array.CreateInstance(GetType(String), 0)
                                lSupervise.lines.Initialize()

                                ' An empty SessionID means no login yet or a session cleared after
                                ' INVALID_SESSION; logging in here is how a cleared session is
                                ' renewed.
                                If service.SessionID.Length = 0 Then
                                    service.Login()
                                End If

                                Dim response As ValtaZa.SupervisionService.SuperviseResult = service.Supervise(lSupervise)
                                If Not (response Is Nothing) Then
                                    If response.status.code = ValtaZa.SupervisionService.enum_responseStatusCode.SUCCESS Then
                                        m_bIsConnected = True
                                        m_EventConnected.Set()
                                        ' Clearing m_EventConnect after setting m_EventConnected
                                        ' ends the pending request; Connect sees m_EventConnected
                                        ' on its next poll and returns True.
                                        m_EventConnect.Reset()
                                        RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.InService))
                                    Else
                                        Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Log, TorviRen.Category.NetIO, "Supervision Listener Connect response error: Code " & response.status.code.ToString & " - Label " & response.status.label)
                                        If response.status.code = ValtaZa.SupervisionService.enum_responseStatusCode.INVALID_SESSION Then
                                            ' Clearing the ID makes the next Supervise log in
                                            ' before retrying; m_bIsConnected stays False, so that
                                            ' retry is not skipped.
                                            service.SessionID = String.Empty
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A thrown call leaves the listener disconnected so a later Supervise retries;
            ' m_EventConnected is not set, so a waiting Connect keeps polling.
            m_bIsConnected = False
            Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Exception, TorviRen.Category.Exception, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Connect: returns True once m_EventDisconnected is set, False if a new connect
    ''' request appears, and False as well if the worker thread has ended.
    ''' </summary>
    Public Function Disconnect() As Boolean Implements IListener.Disconnect
        m_EventDisconnect.Set()
        m_EventConnect.Reset()
        m_EventConnected.Reset()
        While m_WorkerThread.IsAlive
            If WaitHandle.WaitAll(New ManualResetEvent() {m_EventDisconnected}, 100, True) Then
                Return True
            ElseIf WaitHandle.WaitAll(New ManualResetEvent() {m_EventConnect}, 100, True) Then
                Return False
            End If
        End While
    End Function

    ''' <summary>
    ''' Any response that has a status ends supervision here: OutOfService is raised even when the
    ''' code is not SUCCESS, which is then only logged. If the response or its status is Nothing, no
    ''' event is set and Disconnect keeps polling.
    ''' </summary>
    Public Overrides Sub UnSupervise()
        Try
            If Not m_supervision Is Nothing AndAlso Not m_supervision.Session Is Nothing AndAlso m_supervision.Session.ExtensionItems.Count > 0 Then
                service = m_supervision.Session.ExtensionItems(1).session
                If Not service Is Nothing Then
                    Dim lunSupervise As New ValtaZa.SupervisionService.Invoke
                    lunSupervise.sites = Array.CreateInstance(GetType(Int32), 0)
                    lunSupervise.sites.Initialize()
                    lunSupervise.lines = Array.CreateInstance(GetType(String), 0)
                    lunSupervise.lines.Initialize()
                    Dim response As ValtaZa.SupervisionService.SuperviseResult = service.Unsupervise(lunSupervise)
                    If Not (response Is Nothing) AndAlso Not (response Is Nothing) AndAlso Not (response.status Is Nothing) Then
                        m_EventDisconnected.Set()
                        m_EventDisconnect.Reset()
                        RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
                        If response.status.code <> ValtaZa.SupervisionService.enum_responseStatusCode.SUCCESS Then
                            Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Log, TorviRen.Category.NetIO, "Supervision Listener Disconnect response error: Code " & response.status.code.ToString & " - Label " & response.status.label)
                            If response.status.code = ValtaZa.SupervisionService.enum_responseStatusCode.INVALID_SESSION Then
                                service.SessionID = String.Empty
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Exception, TorviRen.Category.Exception, ex.ToString)
            ' On an exception the listener is still reported out of service and
            ' m_EventDisconnected is set, so a waiting Disconnect returns True instead of polling
            ' on.
            m_EventDisconnected.Set()
            m_EventDisconnect.Reset()
            RaiseEvent ConnectionStatusChangeEventHandler(Me, New ConnectionStatusEventArgs(ConnectionStatus.OutOfService))
        End Try
    End Sub

    ''' <summary>
    ''' Asks the service for device status and supervision records and merges them into
    ''' m_site.Devices by device number. On a non-SUCCESS reply it drops the connected state and
    ''' sets m_EventConnect again, because Supervise only acts while m_bIsConnected is False.
    ''' Exceptions are only logged and leave the connection state unchanged.
    ''' </summary>
    Protected Overrides Sub Synchronize()
        Try
            If Not m_site Is Nothing Then
                If Not m_supervision Is Nothing Then
                    If Not m_supervision.Session Is Nothing Then
                        If m_supervision.Session.ExtensionItems.Count > 0 Then
                            service = m_supervision.Session.ExtensionItems(1).session
                            If Not service Is Nothing Then
                                Dim lsynchronize As New ValtaZa.SupervisionService.Invoke
                                lsynchronize.sites = Array.CreateInstance(GetType(Int32), 0)
                                lsynchronize.sites.Initialize()
                                lsynchronize.lines = Array.CreateInstance(GetType(String), 0)
                                lsynchronize.lines.Initialize()

                                ' devStatusSpecified must be True for devStatus to be serialized
                                ' into the XML request; setting devStatus alone would leave it
                                ' out.
                                lsynchronize.devStatusSpecified = True
                                lsynchronize.devStatus = True

                                Dim response As ValtaZa.SupervisionService.SynchronizeResult
                                response = service.Synchronize(lsynchronize)
                                If Not (response Is Nothing) AndAlso Not (response Is Nothing) Then
                                    If response.status.code = ValtaZa.SupervisionService.enum_responseStatusCode.SUCCESS Then
                                        If Not (response.Devices Is Nothing) Then
                                            ' Update supervision status on devices
                                            For Each Dev As ValtaZa.SupervisionService.Device In response.Devices
                                                'Add device if not present (allowing to receive more than supervised device list)
                                                Select Case Dev.status
                                                    ' CREATED appends a device with empty text fields
                                                    ' and the reported number without checking whether
                                                    ' that number is already present.
                                                    Case ValtaZa.SupervisionService.RallarexDeviceStatus.CREATED
                                                        m_site.Devices _
                                                            .AddDevice(New Device("", "", Dev.number, m_site))
                                                    Case ValtaZa.SupervisionService.RallarexDeviceStatus.CONFIRMED, ValtaZa.SupervisionService.RallarexDeviceStatus.PENDING, ValtaZa.SupervisionService.RallarexDeviceStatus.MODIFIED, ValtaZa.SupervisionService.RallarexDeviceStatus.DELETED
                                                        ' Example: a DELETED entry matching a local device
                                                        ' removes it; a MODIFIED entry with no match is
                                                        ' added by the block below; a CONFIRMED, PENDING or
                                                        ' DELETED entry with no match changes nothing.
                                                        Dim alreadydone As Boolean = False
                                                        For Each l_Device As Device In m_site.Devices
                                                            If l_Device.Number.Equals(Dev.number) Then
                                                                If Dev.status = ValtaZa.SupervisionService.RallarexDeviceStatus.DELETED Then
                                                                    m_site.Devices.RemoveDevice(l_Device)
                                                                Else
                                                                    m_site.Devices.DoDeviceModified(New DeviceEventArgs(l_Device))
                                                                End If
                                                                alreadydone = True
                                                                ' Leaving right after RemoveDevice also keeps the
                                                                ' enumeration of m_site.Devices from continuing over
                                                                ' the changed collection.
                                                                Exit For
                                                            End If
                                                        Next
                                                        If (alreadydone = False) And (Dev.status = ValtaZa.SupervisionService.RallarexDeviceStatus.MODIFIED) Then
                                                            Dim newdevice As New Device("", "", Dev.number, m_site)
                                                            m_site.Devices.AddDevice(newdevice)
                                                            ' The modified event is raised for the new device
                                                            ' too, so an unknown MODIFIED device is reported
                                                            ' like a known one.
                                                            m_site.Devices.DoDeviceModified(New DeviceEventArgs(newdevice))
                                                        End If
                                                End Select
                                            Next
                                        End If
                                        If Not (response.supervisions Is Nothing) Then
                                            ' Update supervision status on devices
                                            For Each Supervision As ValtaZa.SupervisionService.Supervision In response.supervisions
                                                Dim alreadydone As Boolean = False
                                                For Each l_Device As Device In m_site.Devices
                                                    If l_Device.Number.Equals(Supervision.number) Then
                                                        ' Only the first device with a matching number is
                                                        ' updated.
                                                        l_Device.UpdateDevice(Supervision)
                                                        alreadydone = True
                                                        Exit For
                                                    End If
                                                Next
                                                If alreadydone = False Then
                                                    ' An unknown number gets a bare device, but
                                                    ' UpdateDevice is not called on it, so this
                                                    ' supervision record is applied only when a later
                                                    ' Synchronize matches it.
                                                    m_site.Devices.AddDevice(New Device("", "", Supervision.number, m_site))

                                                End If
                                            Next
                                        End If
                                    Else
                                        ' Both failure branches log the code, clear m_bIsConnected
                                        ' and set m_EventConnect; INVALID_SESSION also clears the
                                        ' session ID so the next Supervise logs in first.
                                        If response.status.code = ValtaZa.SupervisionService.enum_responseStatusCode.INVALID_SESSION Then
                                            Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Log, TorviRen.Category.NetIO, "Supervision Listener Synchronize response error: Code " & response.status.code.ToString & " - Label " & response.status.label)
                                            m_bIsConnected = False
                                            m_EventConnect.Set()
                                            If response.status.code = ValtaZa.SupervisionService.enum_responseStatusCode.INVALID_SESSION Then
                                                service.SessionID = String.Empty
                                            End If
                                        Else
                                            Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Log, TorviRen.Category.NetIO, "Supervision Listener Synchronize response error: Code " & response.status.code.ToString & " - Label " & response.status.label)
                                            m_bIsConnected = False
                                            m_EventConnect.Set()
                                        End If
                                    End If
                                End If
                            End If
                        Else
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Log_const.MyGLog.Add(TorviRen.Assembly.ValtaZa, TorviRen.Severity.Exception, TorviRen.Category.Exception, ex.ToString)
        End Try
    End Sub
#End Region

End Class
End Namespace
