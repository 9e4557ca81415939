' Keeps a live list of supervised sites built from the nodes reported by the central-services
' network object, and starts each site's connect or disconnect on thread-pool threads so callers
' do not block. SupervisionManager reads the network's nodes into its SiteCollection, then asks
' that collection to connect all sites or only one local site. The collection also follows the
' central-services node added and deleted events to add or drop sites as the network changes. The
' remaining classes are COM-visible wrappers over messaging and phone service types: they expose
' base fields as read-only properties or copy values back into a plain base object.
Imports JalteVio
Imports TorviRen
Imports System.Runtime.InteropServices
Imports ValtaZa.MessagingManagement
Imports ValtaZa.siteConfService
Imports System.Drawing
Imports System.Windows.Forms
Imports ValtaZa.SupervisionService
Imports System.ComponentModel
Imports ValtaZa.MessagingService
Imports aocEnums
Imports System
Imports System.Threading

Namespace Supervision

#Region "Exported classes"

    ''' <summary>
    ''' Holds Site objects in an ArrayList, raises Added and Deleted from AddSite and RemoveSite,
    ''' and enumerates through its own index-based enumerator. The central-services object is taken
    ''' from the manager when the collection is built, and because that field is declared
    ''' WithEvents, node events from it keep the list in step with the network.
    ''' </summary>
    Public Class SiteCollection
        Implements IEnumerable

#Region "Events"
        Public Event Added(ByVal sender As Object, ByVal e As SiteEventArgs)
        Public Event Deleted(ByVal sender As Object, ByVal e As SiteEventArgs)
        Public Event Modified(ByVal sender As Object, ByVal e As SiteEventArgs)
#End Region

#Region "Declares"
        '- The collection (as an ArrayList)
        Private m_Site As ArrayList = New ArrayList
        ''' <summary>
        ''' Holds only the last count the Count property saw, so the trace entry is written once per
        ''' change rather than on every read.
        ''' </summary>
        Private m_Count As Integer


#End Region

#Region "Constructors"
        ''' <summary>
        ''' Supervision must be assigned first because the next line reads the central-services
        ''' object from it, and storing that object in the WithEvents field is what attaches the
        ''' node handlers below.
        ''' </summary>
        Public Sub New(ByVal supervisionMgr As SupervisionManager)
            Supervision = supervisionMgr
            AocCentralServices = Supervision.AocCentralServices
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' There is no duplicate check, so adding the same Site twice lists it twice, and the Added
        ''' event carries only the GUID.
        ''' </summary>
        Public Sub AddSite(ByVal site As Site)
            m_Site.Add(site)
            'raise the added event
            RaiseEvent Added(Me, New SiteEventArgs(site.GUID))
        End Sub

        Public Function ContainsSite(ByVal site As Site) As Boolean

            Return m_Site.Contains(site)

        End Function

        ''' <summary>
        ''' A Nothing site is ignored. ArrayList.Remove drops the first equal entry or does nothing
        ''' when none is found, but Deleted is raised with the site's GUID in both cases.
        ''' </summary>
        Public Sub RemoveSite(ByVal site As Site)
            If IsNothing(site) Then
                Exit Sub
            End If
            Me.m_Site.Remove(site)
            'raise the deleted event
            RaiseEvent Deleted(Me, New SiteEventArgs(site.GUID))
        End Sub
        ''' <summary>
        ''' The sites are copied into a new array, so a caller can loop over the result while the
        ''' collection changes. With zero sites the bound is -1, which gives an empty array and not
        ''' Nothing. Example: 3 sites gives bound 2, with slots 0 to 2.
        ''' </summary>
        Public Function GetSites() As Site()
            ' VB sizes an array by its upper bound, so the bound is Count - 1 to give exactly one
            ' slot per site.
            Dim retArray(m_Site.Count - 1) As Site

            'this copies the nodes to the array
            m_Site.CopyTo(retArray, 0)

            Return retArray
        End Function
        ''' <summary>
        ''' Clears each site's devices before emptying the list. Unlike RemoveSite, it raises no
        ''' Deleted events.
        ''' </summary>
        Public Sub ClearSites()
            Dim s As Site
            For Each s In Me.m_Site
                s.Devices.ClearDevices()
            Next
            Me.m_Site.Clear()
        End Sub
        ''' <summary>
        ''' Each call returns a new enumerator positioned before the first site, so nested loops do
        ''' not disturb each other. The enumerator reads the live list, and adding or removing sites
        ''' while a loop runs is not detected.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Dim iter As IEnumerator = New SiteEnumerator(Me)
            Return iter
        End Function
#End Region

#Region "Properties"

        Public ReadOnly Property Count() As Integer
            Get
                ' Example: the list grows from 2 to 3 sites. The next read sees 3 against the
                ' stored 2, logs once and stores 3. Later reads match and log nothing.
                Dim ArraySiteCount As Integer = m_Site.Count
                If ArraySiteCount <> m_Count Then
                    m_Count = ArraySiteCount
                    MyGLog.Add(Assembly.BussConnMgnt, Severity.logINFORMATION, Category.catTRACE, "Timer Ext -> count = " & ArraySiteCount & "(" & TimeOfDay & ")")
                End If
                Return m_Site.Count
            End Get
        End Property

        ''' <summary>
        ''' A Nothing or empty GUID returns Nothing without scanning. Otherwise the sites are
        ''' searched in order with a case-sensitive Equals, the first match is returned, and Nothing
        ''' is returned when no site matches.
        ''' </summary>
        Public Function GetSiteFromGuid(ByVal guid As String) As Site
            If Not IsNothing(guid) Then
                If Not guid.Length = 0 Then
                    For Each s As Object In Me
                        Dim site As Site = CType(s, Site)
                        If site.GUID.Equals(guid) Then
                            Return site
                        End If
                    Next
                End If
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Connects every site in Automatic mode through the pool-based overload below.
        ''' </summary>
        Public Function Connect() As Boolean
            Return Connect(ConnectionMode.Automatic)
        End Function

        Public Function Connect(ByVal siteGuid As String) As Boolean
            Return Connect(siteGuid, ConnectionMode.Automatic)
        End Function

        ''' <summary>
        ''' Only the first site whose GUID matches gets a task. The method returns True as soon as
        ''' the task is registered, without waiting for the connection. If no site matches, the
        ''' return value is never assigned and stays at the Boolean default, False.
        ''' </summary>
        Public Function Connect(ByVal siteGuid As String, ByVal CnxMode As ConnectionMode) As Boolean
            For Each siteX As Site In Me
                If siteX.GUID.Equals(siteGuid) Then
                    ' This event is never set. With a timeout of 0, the registered wait times out
                    ' at once, and executeOnlyOnce True makes the callback run exactly once on a
                    ' pool thread.
                    Dim taskdone As New ManualResetEvent(False)
                    Dim ti As New TaskInfo(siteX, ConnectionCommand.Connect, CnxMode)
                    'create the registered wait handle with a reference to the task object
                    ti.Handle = ThreadPool.RegisterWaitForSingleObject( _
                        taskdone, _
                        New WaitOrTimerCallback(AddressOf SitesConnectionManagementProc), _
                        ti, _
                        0, _
                        True)

                    Connect = True
                    Exit Function
                End If
            Next
        End Function

        ''' <summary>
        ''' Returns True once one pool task is queued per site, and the sites connect in parallel.
        ''' </summary>
        Public Function Connect(ByVal CnxMode As ConnectionMode) As Boolean
            ' Uses the same zero-timeout registration for each site, so all connects run in
            ' parallel. With an empty collection, nothing is queued and the method still returns
            ' True.
            For Each siteX As Site In Me
                Dim taskdone As New ManualResetEvent(False)
                Dim ti As New TaskInfo(siteX, ConnectionCommand.Connect, CnxMode)
                'create the registered wait handle with a reference to the task object
                ti.Handle = ThreadPool.RegisterWaitForSingleObject( _
                    taskdone, _
                    New WaitOrTimerCallback(AddressOf SitesConnectionManagementProc), _
                    ti, _
                    0, _
                    True)
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns True once the tasks are queued. The Pooling mode is passed only to fill
        ''' TaskInfo, because the Disconnect branch ignores cnxMode.
        ''' </summary>
        Public Function Disconnect() As Boolean
            ' Queues one disconnect task per site on the pool and returns before any of them
            ' finish.
            For Each siteX As Site In Me
                Dim taskdone As New ManualResetEvent(False)
                Dim ti As New TaskInfo(siteX, ConnectionCommand.Disconnect, ConnectionMode.Pooling)


                'create the registered wait handle with a reference to the task object
                ti.Handle = ThreadPool.RegisterWaitForSingleObject( _
                    taskdone, _
                    New WaitOrTimerCallback(AddressOf SitesConnectionManagementProc), _
                    ti, _
                    0, _
                    True)
            Next
            Return True
        End Function

        ' This is the task method. It connects or disconnects the selected site.
        Public Shared Sub SitesConnectionManagementProc(ByVal task As Object, ByVal [timeout] As Boolean)
            ' Runs on a pool thread. The timeout flag is ignored, and a Nothing task or site does
            ' nothing. The Done trace line is written only after the site's Connect or Disconnect
            ' returns, so a Requested line with no matching Done line shows a call that did not
            ' return normally.
            Dim ti As TaskInfo = CType(task, TaskInfo)
            If Not ti Is Nothing Then
                If Not ti.selectedSite Is Nothing Then
                    Dim enm As ConnectionCommand
                    enm = ti.cnxCmd
                    Select Case enm
                        Case ConnectionCommand.Connect
                            MyGLog.Add(Assembly.BussConnMgnt, Severity.logINFORMATION, Category.catTRACE, "Connection Requested for site name:" & ti.selectedSite.Name)
                            ti.selectedSite.Connect(ti.cnxMode)
                            MyGLog.Add(Assembly.BussConnMgnt, Severity.logINFORMATION, Category.catTRACE, "Connection Done for site name:" & ti.selectedSite.Name)
                            Exit Select


                        Case ConnectionCommand.Disconnect
                            MyGLog.Add(Assembly.BussConnMgnt, Severity.logINFORMATION, Category.catTRACE, "Disconnection Requested for site name:" & ti.selectedSite.Name)
                            ti.selectedSite.Disconnect()
                            MyGLog.Add(Assembly.BussConnMgnt, Severity.logINFORMATION, Category.catTRACE, "Disconnection Done for site name:" & ti.selectedSite.Name)
                            Exit Select
                        Case Else
                            Exit Select
                    End Select
                End If
            End If

        End Sub

#End Region

#Region "IEnumerator Implementation"
        ''' <summary>
        ''' As a nested class, it can read the collection's private list directly. It walks the list
        ''' by index instead of taking a copy.
        ''' </summary>
        Private Class SiteEnumerator
            Implements IEnumerator
            Private m_Collection As SiteCollection
            Private m_Index As Integer
            Public Sub New(ByVal collection As SiteCollection)
                m_Collection = collection
                m_Index = -1
            End Sub

            Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
                Get
                    ' Reading Current before the first MoveNext (index -1) or after the end makes
                    ' ArrayList.Item throw ArgumentOutOfRangeException.
                    Return m_Collection.m_Site.Item(m_Index)
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext

                m_Index = m_Index + 1
                ' Example with 2 sites: the first two calls move the index to 0 and 1 and return
                ' True. The third call reaches 2, which equals Count, and returns False. Later
                ' calls keep incrementing the index and keep returning False.
                If m_Index >= m_Collection.m_Site.Count Then
                    Return False
                End If
                Return True

            End Function

            Public Sub Reset() Implements System.Collections.IEnumerator.Reset

                m_Index = -1

            End Sub
        End Class

#End Region
#Region "task status enumeration"
        Private Enum ConnectionCommand
            Connect
            Disconnect
        End Enum
#End Region
#Region "TaskInfo object"
        ' This is the object that we'll pass into the RegisteredWaitForSingleObject. 
        ' It contains all the important information about the state of the task.
        Private Class TaskInfo
            Public Handle As RegisteredWaitHandle = Nothing
            Public selectedSite As Site = Nothing
            Public cnxCmd As ConnectionCommand = ConnectionCommand.Disconnect
            Public cnxMode As ConnectionMode = ConnectionMode.Automatic
            ''' <summary>
            ''' Sets every field except Handle, which the caller fills in after registering the
            ''' wait. The callback reads only the site, the command and the mode.
            ''' </summary>
            Public Sub New(ByVal _site As Site, ByVal _cnxCmd As ConnectionCommand, ByVal _CnxMode As ConnectionMode)
                selectedSite = _site
                cnxMode = _CnxMode
                cnxCmd = _cnxCmd
            End Sub
        End Class
#End Region
#Region "CS Events"
        ''' <summary>
        ''' Assigning a new object through the property moves the node event handlers to that
        ''' object, and assigning Nothing detaches them.
        ''' </summary>
        Private WithEvents m_JalteVio As JalteVio.CaocCentralServices
        Public Property AocCentralServices() As JalteVio.CaocCentralServices
            Get
                Return m_JalteVio
            End Get
            Set(ByVal Value As JalteVio.CaocCentralServices)
                m_JalteVio = Value
            End Set
        End Property

        Private m_supervision As SupervisionManager
        Public Property Supervision() As SupervisionManager
            Get
                Return m_supervision
            End Get
            Set(ByVal Value As SupervisionManager)
                m_supervision = Value
            End Set
        End Property

        ''' <summary>
        ''' Does not use the event's node directly. It re-reads all network nodes and builds a Site
        ''' from the node whose Guid property equals the event's node GUID.
        ''' </summary>
        Private Sub m_JalteVio_nodeAddedEventHandler(ByVal sender As Object, ByVal oxoNode As JalteVio.NodeEventArgs) Handles m_JalteVio.nodeAddedEventHandler
            Dim SndValue As Integer
            Dim rootNetwork As JalteVio.CSNetwork = Nothing
            Dim SiteGuid As String = String.Empty

            ' AndAlso short-circuits, so the network is not read for a Nothing event argument, and
            ' getNodes is not called when the read fails or returns no network.
            If (Not oxoNode Is Nothing) AndAlso (AocCentralServices.GetNetworkGlobalProperties(rootNetwork) = CObjectReturnValue.RV_OK) AndAlso (Not rootNetwork Is Nothing) Then
                Dim retArray() As CSNode = Nothing
                If (rootNetwork.getNodes(retArray) = CObjectReturnValue.RV_OK) Then
                    Dim sitecs As CSNode
                    For Each sitecs In retArray
                        ' A node is used only if it is not Nothing, its Guid read succeeds and the
                        ' returned flag SndValue is nonzero. The loop goes on after a match, so
                        ' every node carrying that GUID adds a Site.
                        If (Not sitecs Is Nothing) AndAlso (CType(sitecs, CSPropertyAccessor).ReadPropertyString("Guid", SiteGuid, SndValue) = CObjectReturnValue.RV_OK) AndAlso (SndValue <> 0) AndAlso (oxoNode.m_nodeGuid.Equals(SiteGuid)) Then
                            Me.AddSite(New Site(sitecs, Me))
                        End If
                    Next
                End If
            End If
        End Sub

        Private Sub m_JalteVio_nodeDeletedEventHandler(ByVal sender As Object, ByVal oxoNode As JalteVio.NodeEventArgs) Handles m_JalteVio.nodeDeletedEventHandler
            ' This loop enumerates a snapshot of the list, so removing a site does not skip the
            ' one after it.
            For Each s As Object In m_Site.ToArray()
                Dim site As Site = CType(s, Site)
                ' Nothing entries are skipped. Each site whose GUID matches is removed through
                ' RemoveSite, so every removal raises Deleted.
                If (Not site Is Nothing) AndAlso site.GUID.Equals(oxoNode.m_nodeGuid) Then
                    Me.RemoveSite(site)
                End If
            Next
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Carries only the affected site's GUID. A listener can pass it to GetSiteFromGuid to get the
    ''' Site object.
    ''' </summary>
    Public Class SiteEventArgs
        Inherits EventArgs

        Public Sub New(ByVal guid As String)
            m_GUID = guid
        End Sub

#Region "Public Properties"

        Public Property GUID() As String
            Get
                Return m_GUID
            End Get
            Set(ByVal Value As String)
                m_GUID = Value
            End Set
        End Property

#End Region

#Region "Private Variables"
        Private m_GUID As String
#End Region

    End Class
#End Region

    ''' <summary>
    ''' Fills its site collection from the central-services network, then starts pool connects, and
    ''' Disconnect queues pool disconnects before emptying the list. AocCentralServices must be set
    ''' before Connect, or Connect returns False and loads nothing.
    ''' </summary>
    Public Class SupervisionManager

#Region "variables"
        Private m_CSNetwork As JalteVio.CSNetwork
        Private WithEvents m_Sites As SiteCollection
        Private mvarSessionEntryID As String
        Private m_JalteVio As JalteVio.CaocCentralServices
        Private m_Session As Session
#End Region

#Region "Methods"
        '------------------------------------------Connect--------------------------------------------------------------------------
        Public Function Connect() As Boolean
            Return Connect(False)
        End Function

        ''' <summary>
        ''' bLocalOnly is passed to the network read and also decides whether only the first local
        ''' site is connected or every site is.
        ''' </summary>
        Public Function Connect(ByVal bLocalOnly As Boolean) As Boolean
            If Not m_JalteVio Is Nothing Then
                ' A node whose GUID is already in the list is skipped, so calling Connect again
                ' adds no second Site for it. If the read succeeds but returns no network, the
                ' method still goes on and returns True.
                If m_JalteVio.GetNetworkGlobalProperties(bLocalOnly, m_CSNetwork) = CObjectReturnValue.RV_OK Then
                    If Not m_CSNetwork Is Nothing Then
                        Dim retArray As CSNode() = Nothing

                        If m_CSNetwork.getNodes(retArray) = CObjectReturnValue.RV_OK AndAlso retArray IsNot Nothing Then
                            Dim beg As CSNode
                            For Each beg In retArray
                                If Not beg Is Nothing Then
                                    ' The node's Guid is read as Site reads it, before a Site
                                    ' (which loads the node's users) is made for a new node only.
                                    Dim nodeGuid As String = String.Empty
                                    Dim nRetcode As Integer
                                    ' A Site is added when the Guid read returns nonzero, when
                                    ' nRetcode is zero, or when no listed site has that GUID.
                                    ' Example: a node reading GUID A with a nonzero nRetcode,
                                    ' where A is already listed, is skipped.
                                    If beg.ReadPropertyString("Guid", nodeGuid, nRetcode) <> 0 OrElse nRetcode = 0 OrElse PbxList.GetSiteFromGuid(nodeGuid) Is Nothing Then
                                        PbxList.AddSite(New Site(beg, PbxList))
                                    End If
                                End If
                            Next beg
                        End If
                    End If
                Else
                    Return False
                End If

                ' The connect is queued only for the first site whose Location is Local. If no
                ' such site exists, nothing is connected and True is still returned.
                If bLocalOnly Then
                    Dim site As Site
                    For Each site In PbxList
                        If Not site Is Nothing AndAlso site.Location = SiteLocation.Local Then
                            PbxList.Connect(site.GUID)
                            Exit For
                        End If
                    Next
                Else
                    PbxList.Connect()
                End If
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Queues a connect for the site with this GUID, and returns False when no site matches.
        ''' </summary>
        Public Function Connect(ByVal SiteGuid As String) As Boolean
            Return PbxList.Connect(SiteGuid)
        End Function
        '------------------------------------------Connect--------------------------------------------------------------------------
#End Region

#Region "Properties"
        ''' <summary>
        ''' The collection is created on first read so that every caller shares one instance tied to
        ''' this manager. It copies AocCentralServices at creation, so a central-services object set
        ''' on the manager later is not passed on to it.
        ''' </summary>
        Public ReadOnly Property PbxList() As SiteCollection
            Get
                If m_Sites Is Nothing Then
                    m_Sites = New SiteCollection(Me)
                End If
                PbxList = m_Sites
            End Get
        End Property
#End Region

#Region "Disconnect"

        ''' <summary>
        ''' PbxList.Disconnect only queues pool tasks, so ClearSites empties the list while those
        ''' tasks may still be running. Each task holds its own Site reference through its TaskInfo.
        ''' </summary>
        Public Function Disconnect() As Boolean
            PbxList.Disconnect()
            PbxList.ClearSites()
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Matches by Name, not GUID. It disconnects only the first match, synchronously on the
        ''' calling thread, and returns True whether or not a site matched.
        ''' </summary>
        Public Function Disconnect(ByVal Site As String) As Boolean
            For Each siteX As Site In PbxList
                If siteX.Name = Site Then
                    siteX.Disconnect()
                    Exit For
                End If
            Next
            Return True
        End Function

        Public Function Refresh() As Boolean

        End Function

        Public Property SessionEntryID() As String
            Get
                Return Me.mvarSessionEntryID
            End Get
            Set(ByVal Value As String)
                Me.mvarSessionEntryID = Value
            End Set
        End Property

        Public Property AocCentralServices As JalteVio.CaocCentralServices
            Get
                Return m_JalteVio
            End Get
            Set(ByVal Value As JalteVio.CaocCentralServices)
                m_JalteVio = Value
            End Set
        End Property
        Public Property Session As Session
            Get
                Return m_Session
            End Get
            Set(ByVal value As Session)
                m_Session = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event arguments carrying an array of supervision records. The array is Nothing until a
    ''' caller assigns it.
    ''' </summary>
    Public Class UserUpdateEventArgs
        Inherits EventArgs

#Region "Properties"
        Public Property Supervisions() As ValtaZa.SupervisionService.Supervision()
            Get
                Return m_Supervisions
            End Get
            Set(ByVal Value As ValtaZa.SupervisionService.Supervision())
                m_Supervisions = Value
            End Set
        End Property
#End Region

#Region "Declares"
        Private m_Supervisions() As ValtaZa.SupervisionService.Supervision
#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

    End Class
End Namespace

#Region "Exported Classes"

''' <summary>
''' COM-visible wrapper over the messaging status type that re-exposes its code and label as
''' read-only COM properties. The three constants are the class, interface and events GUIDs that the
''' ComClass attribute registers.
''' </summary>
<ComVisible(True)> _
<ComClass(MessagingResult.ClassId, MessagingResult.InterfaceId, MessagingResult.EventsId)> _
Public Class MessagingResult
    Inherits ValtaZa.MessagingService.RallarexStatus
    ''
    ''GUID identifying this class
    ''
    Friend Const ClassId As String = "3C1B0DD9-29A7-475b-BA8D-BF9C64EEE992"
    ''
    ''GUID identifying default interface of this class
    ''
    Friend Const InterfaceId As String = "44E04D42-0ABB-41bb-BF58-701E75A36FE9"
    ''
    ''GUID identifying source interface of this class
    ''
    Friend Const EventsId As String = "25939735-D8A2-4752-8338-FC0627D51BF5"
    ''

#Region "Default constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Copy constructor"

    ''' <summary>
    ''' Starts from the base defaults and then copies code and label from the given status through
    ''' SetFromBase.
    ''' </summary>
    Public Sub New(ByVal Dest As MessagingService.RallarexStatus)
        SetFromBase(Dest)
    End Sub

#End Region

#Region "Properties"

    <DispId(1)> _
    Public Shadows ReadOnly Property code() As Integer
        Get
            Return MyBase.code
        End Get
    End Property

    <DispId(2)> _
    Public Shadows ReadOnly Property label() As String
        Get
            Return MyBase.label
        End Get
    End Property

#End Region

#Region "Base setting"

    <ComVisible(False)> _
    Public Sub SetFromBase(ByVal Dest As ValtaZa.MessagingService.RallarexStatus)
        ' For a Nothing source, only code is reset to 0, and label keeps its current value.
        If Not Dest Is Nothing Then
            MyBase.code = Dest.code
            MyBase.label = Dest.label
        Else
            MyBase.code = 0
        End If
    End Sub

#End Region

End Class

''' <summary>
''' COM-visible wrapper over the voicemail notify options. It exposes the four flags read-only, and
''' GetBase is its only way to copy them out.
''' </summary>
<ComVisible(True)> _
<ComClass(ValtaZa.NotifyOptions.ClassId, ValtaZa.NotifyOptions.InterfaceId, ValtaZa.NotifyOptions.EventsId)> _
Public Class NotifyOptions
    Inherits ValtaZa.MessagingService.NotifyVoiceMailOptions
    ''
    ''GUID identifying this class
    ''
    Friend Const ClassId As String = "87576747-9DCC-4130-8189-6B39240F85E9"
    ''
    ''GUID identifying default interface of this class
    ''
    Friend Const InterfaceId As String = "28B66637-3688-4470-BEC0-5236DA7EAE36"
    ''
    ''GUID identifying source interface of this class
    ''
    Friend Const EventsId As String = "1F1348DA-F323-4024-A6FA-69F56AC51D5B"
    ''

#Region "Default constructor"
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Properties"

    <DispId(3)> _
    Public Shadows ReadOnly Property notify() As Boolean
        Get
            Return MyBase.notify
        End Get
    End Property

    <DispId(4)> _
    Public Shadows ReadOnly Property url() As Boolean
        Get
            Return MyBase.url
        End Get
    End Property

    <DispId(5)> _
    Public Shadows ReadOnly Property attachment() As Boolean
        Get
            Return MyBase.attachment
        End Get
    End Property

    <DispId(6)> _
    Public Shadows ReadOnly Property autodelete() As Boolean
        Get
            Return MyBase.autodelete
        End Get
    End Property

#End Region

#Region "Base setting"

    <ComVisible(False)> _
    Public Sub GetBase(ByRef Dest As ValtaZa.MessagingService.NotifyVoiceMailOptions)
        ' Writes into the object Dest refers to, so ByRef does not change the result. A Nothing
        ' Dest throws NullReferenceException on this first assignment.
        Dest.attachment = Me.attachment
        Dest.autodelete = Me.autodelete
        Dest.notify = Me.notify
        Dest.url = Me.url
    End Sub

#End Region

End Class

''' <summary>
''' COM-visible wrapper over the messaging destination. The four address properties are hidden from
''' COM and pass straight through to the base fields, while the forward result is kept only in this
''' class.
''' </summary>
<ComVisible(True)> _
<ComClass(RecordDestination.ClassId, RecordDestination.InterfaceId, RecordDestination.EventsId)> _
Public Class RecordDestination
    Inherits ValtaZa.MessagingService.IMDestination

    ''
    ''GUID identifying this class
    ''
    Friend Const ClassId As String = "A205DDA5-DF02-465b-9FCE-B3628F3FA5E1"
    ''
    ''GUID identifying default interface of this class
    ''
    Friend Const InterfaceId As String = "1E1DD72D-8225-40d6-A9CD-E177926FB5FF"
    ''
    ''GUID identifying source interface of this class
    ''
    Friend Const EventsId As String = "40D52FA2-0BE4-4382-AE20-EAA1AE15195D"
    ''

#Region "Declare"

    ''' <summary>
    ''' Not part of the base type, so GetBase does not copy it.
    ''' </summary>
    Private _result As MailBoxItem.aocForwardResultCause

#End Region

#Region "Properties"

    <ComVisible(False)> _
    Public Property EmailAddress() As String
        Get
            Return MyBase.emailAddress
        End Get
        Set(ByVal Value As String)
            MyBase.emailAddress = Value
        End Set
    End Property

    <ComVisible(False)> _
    Public Property Key() As String
        Get
            Return MyBase.key
        End Get
        Set(ByVal Value As String)
            MyBase.key = Value
        End Set
    End Property

    <ComVisible(False)> _
    Public Property MailboxNumber() As String
        Get
            Return MyBase.mailboxNumber
        End Get
        Set(ByVal Value As String)
            MyBase.mailboxNumber = Value
        End Set
    End Property

    <ComVisible(False)> _
    Public Property VpimAddress() As String
        Get
            Return MyBase.vpimAddress
        End Get
        Set(ByVal Value As String)
            MyBase.vpimAddress = Value
        End Set
    End Property

    <DispId(11)> _
    Public Property Result() As MailBoxItem.aocForwardResultCause
        Get
            Return _result
        End Get
        Set(ByVal value As MailBoxItem.aocForwardResultCause)
            _result = value
        End Set
    End Property

#End Region


#Region "Base setting"

    <ComVisible(False)> _
    Public Sub GetBase(ByRef Dest As ValtaZa.MessagingService.IMDestination)
        ' Copies the four address fields into Dest and leaves Result behind. A Nothing Dest throws
        ' NullReferenceException here.
        Dest.emailAddress = Me.EmailAddress
        Dest.key = Me.Key
        Dest.mailboxNumber = Me.MailboxNumber
        Dest.vpimAddress = Me.VpimAddress
    End Sub
#End Region

End Class
''' <summary>
''' COM-visible wrapper over the ACD call record that exposes its fields read-only. SetFromBase
''' refreshes them from a service object and reports whether anything changed.
''' </summary>
<ComVisible(True), ComClass(ValtaZa.AcdCall.ClassId, ValtaZa.AcdCall.InterfaceId, ValtaZa.AcdCall.EventsId)> _
Public Class AcdCall
    Inherits ValtaZa.PhoneService.AcdCalling
    ''
    '' GUID identifying this class
    ''
    Friend Const ClassId As String = "B9F142FC-C92A-46ad-99DF-5B5B39711DFC"

    ''
    ''GUID identifying default interface of this class
    ''
    Friend Const InterfaceId As String = "CE428984-0FBF-4542-BC4E-4CDE477A3C89"

    ''
    ''GUID identifying source interface of this class
    ''
    Friend Const EventsId As String = "829E6554-6D5D-4f96-8074-2C1C61E5CADC"

#Region "Default constructor"

    Public Sub New()

        MyBase.New()
    End Sub

#End Region

#Region "Copy constructor"

    ''' <summary>
    ''' Runs the base constructor first, then copies the fields from Src. A Nothing Src leaves empty
    ''' strings and zeros.
    ''' </summary>
    Public Sub New(ByVal Src As ValtaZa.PhoneService.AcdCalling)
        MyBase.New()
        Me.SetFromBase(Src)
    End Sub

#End Region

#Region "Properties"

    <DispId(17)> _
    Public Shadows ReadOnly Property Calling() As String
        Get
            Return MyBase.calling
        End Get
    End Property

    <DispId(18)> _
    Public Shadows ReadOnly Property Id() As Integer
        Get
            ' CInt converts the base value to Integer and throws OverflowException if the value
            ' falls outside the Integer range. The Time property below does the same.
            Return CInt(MyBase.id)
        End Get
    End Property

    <DispId(19)> _
    Public Shadows ReadOnly Property GroupNumber() As String
        Get
            Return MyBase.groupNumber
        End Get
    End Property

    <DispId(20)> _
    Public Shadows ReadOnly Property GroupName() As String
        Get
            Return MyBase.groupName
        End Get
    End Property

    <DispId(21)> _
    Public Shadows ReadOnly Property Time() As Integer
        Get
            Return CInt(MyBase.time)
        End Get
    End Property

#End Region

    <ComVisible(False)> _
    Public Function SetFromBase(ByVal Src As ValtaZa.PhoneService.AcdCalling) As Boolean
        Dim bRetValue As Boolean = False
        If (Src IsNot Nothing) Then
            If MyBase.calling <> Src.calling Then
                MyBase.calling = Src.calling
                bRetValue = True
            End If

            If MyBase.groupName <> Src.groupName Then
                MyBase.groupName = Src.groupName
                bRetValue = True
            End If

            If MyBase.groupNumber <> Src.groupNumber Then
                MyBase.groupNumber = Src.groupNumber
                bRetValue = True
            End If

            If MyBase.id <> Src.id Then
                MyBase.id = Src.id
                bRetValue = True
            End If

            If MyBase.time <> Src.time Then
                MyBase.time = Src.time
                bRetValue = True
            End If

        Else
            ' A Nothing source resets every field to empty or zero, but the return value stays
            ' False even when values were cleared.
            MyBase.calling = ""
            MyBase.groupName = ""
            MyBase.groupNumber = ""
            MyBase.id = 0
            MyBase.time = 0
        End If

        Return bRetValue
    End Function
End Class

#End Region
