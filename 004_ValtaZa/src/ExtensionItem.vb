' Wraps one phone extension for COM clients by pairing it with an XMLServices session, whose
' events drive both the extension's CallItems and its PropertyChange events. Monitor subscribes to
' phone events, and the session's PhoneEventSubscribed and MonitoringStop events move the
' monitoring state between Idle, InProgress and Monitoring. Call-state and call-change events are
' reconciled against CallItems by call reference, creating, binding, dispatching to or removing
' items. Forward, DND and nomad requests go to the session; the cached forward numbers and the DND
' flag change only when a later static-state event reports them. Switch host, ports and login
' should be set before Monitor, because each setter writes straight into the session.
Option Strict Off
Option Explicit On


Imports System.Runtime.InteropServices
Imports TorviRen
Imports Log_const
Imports ValtaZa.PhoneService
Imports ValtaZa.OxoService
Imports RallarexForwardState = ValtaZa.PhoneService.RallarexForwardState
Imports RallarexForwardTargetType = ValtaZa.PhoneService.RallarexForwardTargetType
Imports RallarexStatus = ValtaZa.PhoneService.RallarexStatus

'''-----------------------------------------------------
'''
'''   class ExtensionItem
'''
'''-----------------------------------------------------
<ComClass(ExtensionItem.ClassId, ExtensionItem.InterfaceId, ExtensionItem.EventsId)> _
Public Class ExtensionItem
    Inherits System.Object

#Region "COM GUIDs"
    ''' <summary>
    ''' These three GUIDs feed the ComClass attribute above and give the class, its interface and
    ''' its event interface fixed COM identities; registered COM clients bind to them, so changing
    ''' any value breaks existing registrations.
    ''' </summary>
    Public Const ClassId As String = "07791303-355B-447f-8708-410C21E19396"
    Public Const InterfaceId As String = "884BE606-8759-4805-9420-E98462AA3AEE"
    Public Const EventsId As String = "E5B752CE-BD06-4093-B476-FBD8170324DB"
#End Region

    'local variable(s) to hold property value(s)

#Region "declaration"
    ''' <summary>
    ''' Created on first read of IPAPI. OnPhoneSubscription calls IPSetInit on it, OnMonitoringStop
    ''' calls IPSetClose, and Terminate closes and disposes it.
    ''' </summary>
    Private m_IpApi As IpApi
    ''' <summary>
    ''' Written by the Address setter and by OnUserInformation when the switch reports the current
    ''' line number; the Address getter falls back to mvarLineName while this is empty.
    ''' </summary>
    Private mvarAddress As String
    Private mvarLineName As String
    ''' <summary>
    ''' Copied into CallItems.ExtensionEntryID only when that collection is first created, so
    ''' changing EntryID later does not reach a collection that already exists.
    ''' </summary>
    Private mvarEntryID As String
    Private mvarAttachments As Attachments
    ''' <summary>
    ''' Moves Idle to InProgress in Monitor, InProgress to Monitoring in OnPhoneSubscription, and
    ''' back to Idle in OnMonitoringStop. Monitor does nothing unless this is Idle.
    ''' </summary>
    Private mvarStateMonitoring As MonitoringState
    ''' <summary>
    ''' Lets OnPhoneSubscription skip IPSetInit on the first subscription and call it on each later
    ''' one.
    ''' </summary>
    Private bFirstInit As Boolean = True


    Private Enum MonitoringState
        Idle = 0
        InProgress = 1
        Monitoring = 2
    End Enum

    Public Enum aocMonitorModes
        DiallerInSysTray = 0 'user mode only 
        Client_DiallerInSysTray = 1
        Client_DiallerNotInSysTray = 2
    End Enum

    ''' <summary>
    ''' Tells a PropertyChange listener which property changed. Values sent with it vary: PropDND
    ''' and PropForwardMode send 0, so clients read the property itself; PropConnectionState sends
    ''' an aocExtensionStates value; forward properties send a canonical number or "" when cleared;
    ''' PropNomadic sends "local" or the home number.
    ''' </summary>
    Public Enum aocExtensionProperties
        PropAddress = 0
        PropDND = 1
        PropForwardMode = 2
        PropForwardAddress = 3
        PropUncondForward = 4
        PropOnBusyForward = 5
        PropOnDelayForward = 6
        PropConnectionState = 7
        PropNomadic = 8
        PropOnTextForward = 9
        PropVoiceMailForward = 10
    End Enum

    Private Enum aocInternalExtensionProperties
        PropIntAddress = 0
        PropIntDND = 1
        PropIntForwardMode = 2
        PropIntForwardAddress = 3
        PropIntCallCapabilities = 4
        PropIntConnectionState = 5
        PropIntMsgWait = 6
    End Enum

    Public Enum aocExtensionTranslateOptions
        TranslateOptionCARDOVERRIDE = &H1
        TranslateOptionFORCELD = &H8
        TranslateOptionFORCELOCAL = &H4
    End Enum

    ''' <summary>
    ''' Each value picks exactly one Case in Forward. Select Case compares whole values, so a
    ''' combined value such as 17 (Unconditionnal Or OnBusy) matches no Case and Forward only raises
    ''' the PropForwardMode event.
    ''' </summary>
    Private Enum aocForwardModes
        ForwardCancel = 0
        ForwardUnconditionnal = 1
        ForwardOnBusy = 16
        ForwardAfterXSeconds = 1048576
        Nomadic = 256
        Text = 16777216
    End Enum

    Public Enum aocSpecificExtensionCapabilities
        CapsSpecificRecordOnLine = 1
        CapsSpecificNomadic = 2
    End Enum

    ''' <summary>
    ''' Bit flags. The Capabilities getter ORs a fixed set of them into m_Capabilities on each read.
    ''' </summary>
    Public Enum aocExtensionCapabilities
        CapsMonitor = &H1
        CapsMonitorStop = &H2
        CapsForwardCancel = &H4
        CapsForwardUnconditionnal = &H8
        CapsForwardOnBusy = &H10
        CapsForwardAfterXSeconds = &H20
        CapsDND = &H40
        CapsExtend = &H80
        CapsMultiCallMakeCall = &H100
        CapsMultiCallPickup = &H200
        CapsMultiCallTransfer = &H400
        CapsMultiCallUnpark = &H800
        CapsMultiCallConference = &H1000
        CapsCallDeflect = &H2000
        CapsCallDTMF = &H4000
        CapsMediaControl = &H8000S
    End Enum

    ''' <summary>
    ''' DoPropertyChangeEvent and OnMonitoringStop only ever set StateInService or
    ''' StateOutOfService; OnPhoneStaticState2 passes the numbers 1 and 2, which match these two
    ''' members.
    ''' </summary>
    Public Enum aocExtensionStates
        StateInService = &H1
        StateOutOfService = &H2
        StateMaintenance = &H4
    End Enum

    ''' <summary>
    ''' In the unconditional case Forward assigns FwdType straight to a RallarexForwardTargetType
    ''' field; with Option Strict Off that conversion goes by numeric value.
    ''' </summary>
    Public Enum aocForwardTargetType
        None = 0
        Number = 1
        VoiceMail = 2
        TextMessage = 4
    End Enum

    ''' <summary>
    ''' Each switch setting is stored here and also written into m_Session by its setter; the
    ''' session getter reads them back when it has to rebuild the session.
    ''' </summary>
    Private mvarSwitchInfo As String 'local copy
    Private mvarSwitchPort As String 'local copy
    Private mvarSwitchPortType As Integer 'local copy
    Private mvarSwitchEvtPort As String 'local copy
    Private mvarSwitchEvtPortType As Integer 'local copy
    Private mvarSpecificCapabilities As Integer 'local copy
    Private mvarTranslateOption As Short 'local copy
    ''' <summary>
    ''' Scratch Address reused by every TranslateNumber call; each call overwrites its outbound
    ''' number before reading the results back.
    ''' </summary>
    Private m_ToBeTranslateAddress As Address
    Private mvarVMCount As Short = 0 'local copy
    ''' <summary>
    ''' Filled on first read of VMNumber from the user profile, then cached.
    ''' </summary>
    Private mvarVMNumber As String 'local copy
    Private m_MessagesManager As MessagesManager
    ''' <summary>
    ''' WithEvents ties the Handles methods below to whatever object this field holds, so when the
    ''' session getter assigns a new XMLServices the handlers follow it.
    ''' </summary>
    Private WithEvents m_Session As XMLServices
    ''' <summary>
    ''' Set True when the switch reports privatePhone mode. Nothing in this class sets it back to
    ''' False, so once set, every later local-mode event is reported.
    ''' </summary>
    Private m_IsNomad As Boolean = False

    ''' <summary>
    ''' Read through MonitorReport: 1 after a subscription is confirmed, 0 after Monitor,
    ''' MonitorStop or a stop event.
    ''' </summary>
    Private mvarMonitorReport As Integer = 0 'local copy
    ''' <summary>
    ''' Set by MonitorStop so the next MonitoringStop event also logs the session out; cleared at
    ''' the end of every stop event.
    ''' </summary>
    Private m_bMonitoringStopRequested As Boolean

    Private mvarCallItems As CallItems
    ''' <summary>
    ''' Starts out of service. DoPropertyChangeEvent raises PropConnectionState only when this value
    ''' actually changes.
    ''' </summary>
    Private m_ConnectionState As aocExtensionStates = aocExtensionStates.StateOutOfService
    Private m_Capabilities As aocExtensionCapabilities
    Private m_CallCapabilities As Integer
    ''' <summary>
    ''' Visual Basic Collection of custom values keyed by property name; its string keys compare
    ''' without regard to case.
    ''' </summary>
    Private CustomProperties As New Collection
    ''' <summary>
    ''' Mirror of the switch's DND state; only OnPhoneStaticState writes it, not the DND setter.
    ''' </summary>
    Private m_bDND As Boolean

    ''' <summary>
    ''' Holds the names and number of the most recent forward target seen in a static-state event;
    ''' one of the three per-type addresses below is then copied from it with Assign.
    ''' </summary>
    Private m_ForwardAddress As Address
    ''' <summary>
    ''' The per-type forward caches. OnPhoneStaticState compares a new target number with each
    ''' CanonicalNumber to decide whether to raise a change event.
    ''' </summary>
    Private mvarOnBusyForward As Address
    Private mvarUncondForward As Address

    Private mvarTextForward As String
    Private mvarOnDelayForward As Address

    ''' <summary>
    ''' Set by static-state events and by the ForwardToVoiceMail setter. While True, Forward sends a
    ''' VOICE_MAIL target with an empty number instead of the given address.
    ''' </summary>
    Private m_ForwardToVoiceMail As Boolean
    ''' <summary>
    ''' Delay in seconds. OnDelayForward multiplies it by 1000 and Forward divides by 1000 again, so
    ''' 20 becomes 20000 ms and goes back to 20.
    ''' </summary>
    Private mvarFwdDelay As Short

    Private m_login As String
    Private m_password As String
    Private m_OxoUserProfile As OXOuserProfile
    ''' <summary>
    ''' When False, OnPhoneSubscription reports in service right away instead of waiting for a
    ''' service-state event.
    ''' </summary>
    Private m_bExpectServiceStateNotification As Boolean


    ''' <summary>
    ''' Events are exposed to COM through the events interface; the parameters are ByRef, so a
    ''' handler may overwrite the caller's variable.
    ''' </summary>
    <DispId(1)> Public Event Monitoring(ByRef Ext As String)
    <DispId(2)> Public Event MonitoringStop(ByRef Ext As String)
    <DispId(3)> Public Event PropertyChange(ByRef _Property As aocExtensionProperties, ByRef value As Object)
    <DispId(4)> Public Event CustomPropertyChange(ByRef Name As String, ByRef value As Object)
    <DispId(43)> Public Event UnanswdCallNotif()

#Region "Forward"

    ''' <summary>
    ''' Plain flag that clients set through IsNomadicActivated; ReinitStaticState clears it when
    ''' monitoring stops.
    ''' </summary>
    Private mvarIsNomadicActivated As Boolean = False

#End Region

#End Region

#Region "Creator"

    Public Sub New()
        MyBase.New()
        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem instance creation")

        Call Initialize()

    End Sub

    ''' <summary>
    ''' The session is created here rather than on demand, so the switch setters can write into it
    ''' at once. The forward addresses start as empty objects so that OnPhoneStaticState can read
    ''' their CanonicalNumber without first checking them for Nothing.
    ''' </summary>
    Private Sub Initialize()
        mvarStateMonitoring = MonitoringState.Idle
        mvarCallItems = Nothing
        m_Session = New XMLServices
        mvarAttachments = Nothing
        mvarOnDelayForward = New Address
        mvarOnBusyForward = New Address
        mvarUncondForward = New Address
        mvarTextForward = ""
        m_ToBeTranslateAddress = New Address
        m_ForwardAddress = New Address
        m_bExpectServiceStateNotification = False
    End Sub
#End Region

#Region "destroyer"

    ''' <summary>
    ''' Drops the references the object holds. IpApi is closed before it is disposed, and its field
    ''' is cleared so a later IPAPI read builds a new one.
    ''' </summary>
    Public Sub Terminate()
        mvarAttachments = Nothing
        m_Session = Nothing
        mvarCallItems = Nothing
        m_ToBeTranslateAddress = Nothing
        m_ForwardAddress = Nothing

        If m_IpApi IsNot Nothing Then
            m_IpApi.IPSetClose()
            m_IpApi.Dispose()
            m_IpApi = Nothing
        End If

    End Sub

    Private Sub class_terminate()
        Terminate()
    End Sub

    ' Complete cleanup of settable properties in the extension object.
    Private Sub ReinitStaticState()
        ' State, set using DoPropertyChangeEvent, must be reset
        ' to the default in case this event is set after
        ' extension is monitored again.  Not performing the
        ' reset may cause the generation of incorrect events.
        m_bDND = False
        m_CallCapabilities = 0
        m_Capabilities = 0
        ' The checks for Nothing cover a stop event arriving after Terminate has cleared
        ' m_ForwardAddress. Empty() clears the existing object instead of replacing it, so an
        ' Address that a client got from ForwardAddress is cleared too.
        If m_ForwardAddress IsNot Nothing Then
            m_ForwardAddress.Empty()
        End If
        m_ForwardToVoiceMail = False
        mvarFwdDelay = 0
        mvarIsNomadicActivated = False
        If mvarOnBusyForward IsNot Nothing Then
            mvarOnBusyForward.Empty()
        End If
        If mvarOnDelayForward IsNot Nothing Then
            mvarOnDelayForward.Empty()
        End If
        mvarSpecificCapabilities = 0
        mvarTextForward = String.Empty
        If mvarUncondForward IsNot Nothing Then
            mvarUncondForward.Empty()
        End If
    End Sub
#End Region

#Region "property implementation"

    ''' <summary>
    ''' Built lazily with this extension as its owner, then reused until Terminate.
    ''' </summary>
    <DispId(43)> _
    Public ReadOnly Property IPAPI() As IpApi
        Get
            If m_IpApi Is Nothing Then
                m_IpApi = New IpApi(Me)
            End If
            Return m_IpApi
        End Get
    End Property

    <DispId(1)> _
    Public Property Address() As String
        Get
            ' Falls back to the line name while no address is set; for example, with mvarAddress
            ' empty and LineName "201 - Desk", Address returns "201 - Desk".
            If String.IsNullOrEmpty(mvarAddress) Then
                Address = mvarLineName
            Else
                Address = mvarAddress
            End If
        End Get
        Set(ByVal value As String)
            mvarAddress = value
        End Set
    End Property

    <DispId(2)> _
    Public Property LineName() As String
        Get
            LineName = mvarLineName
        End Get
        Set(ByVal value As String)
            mvarLineName = value
        End Set
    End Property

    <DispId(3)> _
    Public Property EntryID() As String
        Get
            EntryID = mvarEntryID
        End Get
        Set(ByVal value As String)
            mvarEntryID = value
        End Set
    End Property

    <DispId(4)> _
    Public Property Attachments() As Attachments
        Get
            ' Created on first read, so a client never receives Nothing unless it assigned Nothing
            ' itself.
            If mvarAttachments Is Nothing Then
                mvarAttachments = New Attachments
            End If
            Attachments = mvarAttachments
        End Get
        Set(ByVal value As Attachments)
            mvarAttachments = value
        End Set
    End Property

    <DispId(5)> _
    Public Property SwitchInfo() As String
        Get
            SwitchInfo = mvarSwitchInfo
        End Get
        Set(ByVal value As String)
            ' Writes through m_Session directly rather than through the session getter, so it
            ' relies on the session made in Initialize.
            mvarSwitchInfo = value
            m_Session.Hostname = mvarSwitchInfo
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Hostname change: " & m_Session.Hostname)
        End Set
    End Property

#Region "Not referenced in object model"

    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property SwitchPort() As String
        Get
            SwitchPort = mvarSwitchPort
        End Get
        Set(ByVal value As String)
            mvarSwitchPort = value
            m_Session.Port = mvarSwitchPort
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Port change: " & m_Session.Port)
        End Set
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property SwitchPortType() As Integer
        Get
            SwitchPortType = mvarSwitchPortType
        End Get
        Set(ByVal value As Integer)
            mvarSwitchPortType = value
            m_Session.PortType = mvarSwitchPortType
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Port Type change: " & m_Session.PortType.ToString())
        End Set
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property SwitchEvtPort() As String
        Get
            SwitchEvtPort = mvarSwitchEvtPort
        End Get
        Set(ByVal value As String)
            mvarSwitchEvtPort = value
            m_Session.EvtPort = mvarSwitchEvtPort
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Evt Port change: " & m_Session.EvtPort)
        End Set
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property SwitchEvtPortType() As Integer
        Get
            SwitchEvtPortType = mvarSwitchEvtPortType
        End Get
        Set(ByVal value As Integer)
            mvarSwitchEvtPortType = value
            m_Session.EvtPortType = mvarSwitchEvtPortType
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Evt Port Type change: " & m_Session.EvtPortType.ToString())
        End Set
    End Property

#End Region

    <DispId(6)> _
    Public ReadOnly Property CountryCode() As String
        Get
            ' These dialing prefixes are read from TapiSingleton on every access and are not
            ' cached here.
            CountryCode = TapiSingleton.CountryCode
        End Get
    End Property

    <DispId(7)> _
    Public ReadOnly Property AreaCode() As String
        Get
            AreaCode = TapiSingleton.AreaCode
        End Get
    End Property


    <DispId(8)> _
    Public ReadOnly Property OutsideAccess() As String
        Get
            OutsideAccess = TapiSingleton.OutsideAccess
        End Get
    End Property

    <DispId(9)> _
    Public ReadOnly Property LongDistanceAccess() As String
        Get
            LongDistanceAccess = TapiSingleton.LongDistanceAccess
        End Get
    End Property

    <DispId(45)> _
    Public ReadOnly Property InterAreaPrefix() As String
        Get
            InterAreaPrefix = TapiSingleton.InterAreaPrefix
        End Get
    End Property

    <DispId(10)> _
    Public Property SpecificCapabilities() As Integer
        Get
            SpecificCapabilities = mvarSpecificCapabilities
        End Get
        Set(ByVal value As Integer)
            mvarSpecificCapabilities = value
        End Set
    End Property

    <DispId(11)> _
    Public Property TranslateOption() As Short
        Get

            mvarTranslateOption = 0 'OXO: no need on default no international call
            TranslateOption = mvarTranslateOption

        End Get
        Set(ByVal value As Short)
            mvarTranslateOption = value
        End Set
    End Property


    <DispId(23)> _
    Public Property CallCapabilities() As Integer
        Get
            m_CallCapabilities = -1
            CallCapabilities = m_CallCapabilities
        End Get
        Set(ByVal value As Integer)
            m_CallCapabilities = value
        End Set
    End Property


    ''' <summary>
    ''' vAddress receives both numbers and must not be Nothing. For example, when translation leaves
    ''' DialableNumber empty for "4500", both fields become "4500". The result is TranslateNumber's,
    ''' which is True on every path that returns.
    ''' </summary>
    <DispId(12)> _
    Public Function TranslateAddress(ByRef strToDial As String, ByRef vAddress As Address) As Boolean

        Dim CanonicalNumber As String = String.Empty
        Dim DialableNumber As String = String.Empty
        TranslateAddress = TranslateNumber(strToDial, DialableNumber, CanonicalNumber, mvarTranslateOption)
        vAddress.DialableNumber = DialableNumber
        vAddress.CanonicalNumber = CanonicalNumber
        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "TranslateAddress result: " & vAddress.ToString())
    End Function

    ''' <summary>
    ''' Writes the number into the scratch address as an outbound number, then reads the dialable
    ''' and canonical forms back from it. Whichever form comes back empty is replaced by the raw
    ''' input.
    ''' </summary>
    Private Function TranslateNumber(ByRef strToDial As String, ByRef DialableNumber As String, ByRef CanonicalNumber As String, ByVal iTranslateOption As Long) As Boolean
        Dim pTransAddress As Address


        Dim sFullNumber As String
        sFullNumber = strToDial

        m_ToBeTranslateAddress.Number(ValtaZa.Address.aocAddressCallOrigin.OriginOutbound) = sFullNumber

        pTransAddress = m_ToBeTranslateAddress

        If pTransAddress.CanonicalNumber.Length <> 0 Then
            CanonicalNumber = pTransAddress.CanonicalNumber
        Else
            CanonicalNumber = strToDial
        End If

        If pTransAddress.DialableNumber.Length <> 0 Then
            DialableNumber = pTransAddress.DialableNumber
        Else
            DialableNumber = strToDial
        End If

        TranslateNumber = True
    End Function

    <DispId(13)> _
    Public ReadOnly Property VMCount() As Short
        Get
            VMCount = mvarVMCount
        End Get
    End Property

    ''' <summary>
    ''' Looks the number up again on each read until the profile gives a non-empty one. When the
    ''' profile could not be fetched, OxoUserProfile returns Nothing and reading vmailNumber from it
    ''' throws to the caller.
    ''' </summary>
    <DispId(14)> _
    Public ReadOnly Property VMNumber() As String
        Get
            If String.IsNullOrEmpty(mvarVMNumber) Then
                mvarVMNumber = OxoUserProfile.vmailNumber
            End If
            VMNumber = mvarVMNumber
        End Get

    End Property

    <DispId(15)> _
    Public Function VMConnect(ByVal Pwd As String) As CallItem
        Dim C As CallItem = Nothing
        If mvarStateMonitoring = MonitoringState.Monitoring Then
            If Len(VMNumber) <> 0 And mvarCallItems.Count = 0 Then
                With mvarCallItems
                End With
            End If
        End If
        VMConnect = C
    End Function

    ''' <summary>
    ''' Created once and linked back to this extension and to the shared session, so messages and
    ''' calls go through the same connection.
    ''' </summary>
    <DispId(16)> _
    Public ReadOnly Property MessagesManager() As MessagesManager
        Get
            If m_MessagesManager Is Nothing Then
                m_MessagesManager = New MessagesManager
                m_MessagesManager.Attachment.Parent = Me
                m_MessagesManager.Session = session
            End If
            MessagesManager = m_MessagesManager
        End Get
    End Property


    ''' <summary>
    ''' Rebuilds the session from the stored settings and credentials if Terminate cleared it.
    ''' Because m_Session is WithEvents, the new session's events reach the handlers below at once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
Public ReadOnly Property session() As XMLServices
        Get
            If m_Session Is Nothing Then
                m_Session = New XMLServices
                m_Session.Hostname = SwitchInfo
                m_Session.Port = SwitchPort
                m_Session.PortType = SwitchPortType
                m_Session.EvtPort = SwitchEvtPort
                m_Session.EvtPortType = SwitchEvtPortType
                m_Session.UserLogin = UserLogin
                m_Session.Password = UserPassword
            End If
            Return m_Session
        End Get
    End Property

    ''' <summary>
    ''' An empty session ID is how Forward, DND and the nomad calls decide to call Login before
    ''' sending a request.
    ''' </summary>
    <DispId(44)> _
    Public ReadOnly Property SessionID() As String
        Get
            If m_Session IsNot Nothing Then
                SessionID = m_Session.SessionID
            Else
                SessionID = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reconciles the switch's full list of calls with CallItems. The list length is first compared
    ''' with the local item count plus extra references; if the switch reports more calls, unknown
    ''' ones become new items, and if it reports fewer, missing ones are released and removed. Each
    ''' reported call is then bound to a waiting item when it is in init state and passed to its
    ''' item or consultation item. A Nothing list means no calls remain.
    ''' </summary>
    Private Sub m_Session_OnCallState(ByVal EvtCallState As CallEvent) Handles m_Session.OnCallState

        Try

            If Not (EvtCallState.content Is Nothing) Then
                ' Check the number of calls in client DB

                Dim iNumberOfRefCalls As Integer = 0
                Dim MyCall As PhoneService.Call

                ' Counts calls reported in the dialing state as extra references, to be added to
                ' the local item count below.
                For Each MyCall In EvtCallState.content
                    If Not (MyCall Is Nothing) Then
                        If (MyCall.state = PhoneService.CallState.dialing) Then

                            iNumberOfRefCalls = iNumberOfRefCalls + 1
                        End If
                    End If
                Next

                Dim MyCallItemRef As CallItem
                ' Each consultation call held inside a main item counts as one more expected call.
                For Each MyCallItemRef In Me.CallItems
                    If (Not (MyCallItemRef Is Nothing)) Then
                        If Not MyCallItemRef.AssociatedConsultationCall Is Nothing Then
                            iNumberOfRefCalls = iNumberOfRefCalls + 1
                        End If
                    End If
                Next
                'go throught each call just discover last notif
                If EvtCallState.content.Length <> Me.CallItems.Count + iNumberOfRefCalls Then

                    ' For example, 3 reported calls against 1 item whose consultation is present
                    ' and 1 reported dialing call gives 1 + 2 = 3, so neither branch runs. With 4
                    ' reported calls this branch adds items; with 2, the removal branch runs.
                    If EvtCallState.content.Length > Me.CallItems.Count + iNumberOfRefCalls Then
                        ' A reported call is known when its reference matches an item's CallID or
                        ' that item's consultation CallID.
                        For i As Integer = 0 To EvtCallState.content.Length - 1
                            Dim bCallIsKnown As Boolean = False
                            For Each MyCallItem As CallItem In CallItems
                                If MyCallItem.CallID = EvtCallState.content(i).callRef Then
                                    bCallIsKnown = True
                                    Exit For
                                ElseIf Not MyCallItem.AssociatedConsultationCall Is Nothing Then
                                    If MyCallItem.AssociatedConsultationCall.CallID = EvtCallState.content(i).callRef Then
                                        bCallIsKnown = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If Not bCallIsKnown Then
                                ' Entries with neither number nor name, and calls already
                                ' releasing, do not get a new item.
                                If ((EvtCallState.content(i).number.Length <> 0) Or (EvtCallState.content(i).name.Length <> 0)) _
                                  And (EvtCallState.content(i).state <> PhoneService.CallState.releasing) Then 'si item vide, inutile de declarer un nouveau call OK
                                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "OnCallState 1-CallItem.Add() CallID: " & EvtCallState.content(i).callRef)
                                    Dim myCallItem As CallItem
                                    myCallItem = Me.CallItems.Add("")
                                    ' The new item is bound to the switch reference at once, so
                                    ' the dispatch loop below finds it in the same event.
                                    myCallItem.CallID = EvtCallState.content(i).callRef
                                End If
                            End If
                        Next

                    Else
                        ' Items to drop are collected first and removed after the loop, so
                        ' CallItems is not changed while For Each is walking it.
                        Dim CallItemsToBeRemoved As New Collection
                        For Each MyCallItem As CallItem In CallItems
                            Dim bFoundInOnCallState As Boolean = False
                            Dim bRefFoundInOnCallState As Boolean = False
                            If MyCallItem IsNot Nothing Then
                                ' The loop exits early only when the consultation reference is
                                ' found; a match on the main call keeps scanning so the
                                ' consultation can still be looked for.
                                For i As Integer = 0 To EvtCallState.content.Length - 1
                                    If EvtCallState.content(i).callRef = MyCallItem.CallID Then
                                        bFoundInOnCallState = True
                                    End If
                                    If Not MyCallItem.AssociatedConsultationCall Is Nothing Then
                                        If EvtCallState.content(i).callRef = MyCallItem.AssociatedConsultationCall.CallID Then
                                            bRefFoundInOnCallState = True
                                            Exit For
                                        End If
                                    End If
                                Next

                                If Not bFoundInOnCallState And Not bRefFoundInOnCallState Then
                                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Ref call and consult call cleared")
                                End If
                                If Not bRefFoundInOnCallState Then 'si pas trouve consultation dans callstate alors reset; on double encapsulate consult dans main item => on release au niveau main item 
                                    If Not MyCallItem.AssociatedConsultationCall Is Nothing Then
                                        MyCallItem.CallItem_Released(True, PhoneService.CallState.unknown) 'consultation released
                                    End If
                                End If
                                If Not bFoundInOnCallState Then 'le main call ou autre call physique non present dans le callstate est released si aucun releasing encore recu
                                    MyCallItem.CallItem_Released(False, PhoneService.CallState.unknown)
                                    ' For example, item 7 with consultation 8: if only 8 is still
                                    ' reported, item 7 is released but kept because it holds the
                                    ' live consultation; if neither is reported, both are released
                                    ' and item 7 is removed.
                                    If Not bRefFoundInOnCallState Then
                                        CallItemsToBeRemoved.Add(MyCallItem) 'delete call only if no huge transition => on delete pas call si consutation connected ou hold; n existe plus or fin in case of huge transition
                                    End If 'end huge transition
                                End If 'end normal cleared
                            End If
                        Next
                        If CallItemsToBeRemoved.Count > 0 Then
                            Dim oCallItemToRemove As Object
                            For Each oCallItemToRemove In CallItemsToBeRemoved
                                ' Removal goes by EntryID, the key the collection uses, not by
                                ' CallID.
                                CallItems.Remove(CType(oCallItemToRemove, CallItem).EntryID)
                            Next
                        End If
                        CallItemsToBeRemoved = Nothing
                    End If 'end is more calls in client or less


                End If 'end performed pre check

                ' For each reported call, items are scanned in order. An init-state call is bound
                ' to the first item still in CallStateNone; the CallID check right after then
                ' matches that item and exits, so only one waiting item is bound per call.
                For i As Integer = 0 To EvtCallState.content.Length - 1
                    For Each MyCallItem As CallItem In CallItems
                        If Not EvtCallState.content(i) Is Nothing Then
                            If (EvtCallState.content(i).state = PhoneService.CallState.init) And (MyCallItem.State = CallItem.aocCallStates.CallStateNone) Then 'if a call is in init state then associate the next none call item to the call
                                MyCallItem.CallID = EvtCallState.content(i).callRef
                            ElseIf Not MyCallItem.AssociatedConsultationCall Is Nothing Then
                                If (EvtCallState.content(i).state = PhoneService.CallState.init) And (MyCallItem.AssociatedConsultationCall.State = CallItem.aocCallStates.CallStateNone) Then
                                    MyCallItem.AssociatedConsultationCall.CallID = EvtCallState.content(i).callRef
                                End If
                            End If
                            If MyCallItem.CallID = EvtCallState.content(i).callRef Then
                                MyCallItem.OnCallState(EvtCallState.content(i))
                                Exit For
                            ElseIf Not MyCallItem.AssociatedConsultationCall Is Nothing Then
                                If MyCallItem.AssociatedConsultationCall.CallID = EvtCallState.content(i).callRef Then
                                    MyCallItem.AssociatedConsultationCall.OnCallState(EvtCallState.content(i))
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next

            Else 'EvtCallState.content Is Nothing
                ' With no list at all every bound call is treated as gone. Items whose CallID is
                ' still -1 are kept because no switch reference has been bound to them yet.
                Dim CallsToRemove As New Collection
                For Each MyCallItem As CallItem In CallItems

                    If MyCallItem.CallID <> -1 Then 'in the case of impossible to check ACD reconnect call recovery
                        MyCallItem.OnCallState(Nothing)
                        If Not MyCallItem.AssociatedConsultationCall Is Nothing Then
                            ' The consultation is detached before the main item is removed, so no
                            ' reference to it stays behind in the collection.
                            MyCallItem.AssociatedConsultationCall = Nothing
                        End If
                        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, " ExtensionItem.OnCallState => CallItems.remove() Indexkey: " & MyCallItem.EntryID)
                        CallsToRemove.Add(MyCallItem)
                    End If
                Next MyCallItem
                If CallsToRemove.Count > 0 Then
                    Dim Mycallitemref As Object
                    For Each Mycallitemref In CallsToRemove
                        CallItems.Remove(CType(Mycallitemref, CallItem).EntryID)
                    Next
                End If
                CallsToRemove = Nothing
            End If

            ' Recomputes call capabilities once per event after all changes; it runs only when the
            ' reconciliation above finished without an exception.
            Me.CallItems.UpdateCallsCapabilities()

        Catch ex As Exception
            ' Every exception is logged and swallowed, so the session's event source never sees a
            ' failure from this handler.
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Handles a change to a single call in four passes: bind the reference to a waiting item when
    ''' needed, dispatch to a main item with that CallID, otherwise try consultation calls, and
    ''' otherwise create a new item. A call reported as no longer present is removed after its item
    ''' has processed the change.
    ''' </summary>
    Private Sub m_Session_OnCallChange(ByVal EvtCallChangedState As PhoneService.callChangedEvent) Handles m_Session.OnCallChange

        Try

            Dim CallItemFound As Boolean = False 'added to fix run-time diversion method failure

            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Begin Sub ExtensionItem.OnCallChange CallID:" & EvtCallChangedState.callRef)
            For Each MyCallItem As CallItem In CallItems
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, " ExtensionItem.OnCallChange CallItem.CallID: " & MyCallItem.CallID & " origin: " & EvtCallChangedState.origin)


                ' Stops at the first item already holding this reference. Before that, the first
                ' item with CallID -1 is bound to it when the origin is 9 or 10.
                If MyCallItem.CallID = EvtCallChangedState.callRef Then
                    Exit For
                ElseIf MyCallItem.CallID = -1 And (EvtCallChangedState.origin = 9 Or EvtCallChangedState.origin = 10) Then 'in this case associate new call to execute make call 
                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, " ExtensionItem.OnCallChange => Associate to makecall")
                    MyCallItem.CallID = EvtCallChangedState.callRef

                    Exit For
                End If

            Next


            ' Items here are matched only by their main CallID; consultation calls are handled in
            ' the next block.
            For Each MyCallItem As CallItem In CallItems
                If MyCallItem.CallID = EvtCallChangedState.callRef Then
                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, " ExtensionItem.OnCallChange => isFound = True")
                    CallItemFound = True

                    ' Both branches pass the change on; only a call that is no longer present also
                    ' has its item removed from the collection.
                    If EvtCallChangedState.callIsPresent = True Then
                        MyCallItem.OnCallChange(EvtCallChangedState)
                        Exit For
                    Else
                        MyCallItem.OnCallChange(EvtCallChangedState)
                        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, " ExtensionItem.OnCallChange => CallItems.remove() Indexkey: " & MyCallItem.EntryID)
                        Me.CallItems.Remove(MyCallItem.EntryID)
                    End If
                End If
            Next

            'added - bug 363
            If CallItemFound = False Then
                ' A consultation still at CallID -1 takes this reference when its main item is on
                ' hold for consultation or has the consultation connected; the next check then
                ' dispatches to it in the same pass.
                For Each myCallItem2 As CallItem In CallItems
                    If Not myCallItem2.AssociatedConsultationCall Is Nothing Then

                        If myCallItem2.AssociatedConsultationCall.CallID = -1 And (myCallItem2.State = CallItem.aocCallStates.CallStateOnHoldForConsultation Or myCallItem2.State = CallItem.aocCallStates.CallStateConsultationConnected) Then 'pour completer information en cas de retard des event bas niveau
                            myCallItem2.AssociatedConsultationCall.CallID = EvtCallChangedState.callRef
                        End If
                        If myCallItem2.AssociatedConsultationCall.CallID = EvtCallChangedState.callRef Then
                            CallItemFound = True
                            If EvtCallChangedState.callIsPresent = True Then
                                myCallItem2.AssociatedConsultationCall.OnCallChange(EvtCallChangedState)
                                Exit For
                            Else
                                myCallItem2.AssociatedConsultationCall.OnCallChange(EvtCallChangedState)
                                ' A consultation that is gone also gets OnCallState(Nothing) and
                                ' is then detached, while its main item stays in the collection.
                                myCallItem2.AssociatedConsultationCall.OnCallState(Nothing)
                                myCallItem2.AssociatedConsultationCall = Nothing
                            End If
                        End If

                    End If
                Next

            End If
            'end of added code

            If CallItemFound = False Then
                ' An unknown call gets a new item only when it has a number or name, has the
                ' callBack cause, or has origin 5 or 6.
                If ((EvtCallChangedState.number.Length <> 0) Or (EvtCallChangedState.name.Length <> 0)) Or EvtCallChangedState.cause = PhoneService.CallCause.callBack _
                     Or (EvtCallChangedState.origin = 5 Or EvtCallChangedState.origin = 6) Then 'si item vide, inutile de declarer un nouveau call
                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, " ExtensionItem.OnCallChange 2-CallItem.Add() CallID:" & EvtCallChangedState.callRef)
                    Dim myCallItem As CallItem
                    myCallItem = Me.CallItems.Add("")
                    myCallItem.CallID = EvtCallChangedState.callRef
                    myCallItem.OnCallChange(EvtCallChangedState)
                End If
            End If

            ' Recomputed after every change event, as in OnCallState.
            Me.CallItems.UpdateCallsCapabilities()

        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Switching back to local is reported only after privatePhone mode was seen once; privatePhone
    ''' is reported with the home number each time it arrives.
    ''' </summary>
    Private Sub m_Session_OnNomadeState(ByVal EvtNomadeState As NomadeStateEvent) Handles m_Session.OnNomadeState
        If EvtNomadeState.state = NomadMode.local Then
            If m_IsNomad = True Then
                RaiseEvent PropertyChange(aocExtensionProperties.PropNomadic, "local")
            End If

        ElseIf EvtNomadeState.state = NomadMode.privatePhone Then
            m_IsNomad = True
            RaiseEvent PropertyChange(aocExtensionProperties.PropNomadic, EvtNomadeState.homeNumber)

        End If

    End Sub

    Private Sub m_Session_OnPersonalAttendantState(ByVal EvtPersonalAttendantState As PhoneService.PersonalAttendantStateEvent) Handles m_Session.OnPersonalAttendantState

    End Sub


    ''' <summary>
    ''' Derives the forward and DND state from a static-state event and raises a PropertyChange for
    ''' each value that differs from its cache. Only one forward can be reported at a time, so
    ''' setting one per-type number clears the others. The text forward is reported on every event.
    ''' </summary>
    Private Sub m_Session_OnPhoneStaticState(ByVal EvtStaticState As PhoneStaticStateEvent) Handles m_Session.OnPhoneStaticState

        Dim strOnBusyForwardNewNumber As String = ""
        Dim strOnUncondForwardNewNumber As String = ""
        Dim strOnTextForwardNewNumber As String = ""
        Dim strOnDelayForwardNewNumber As String = ""
        Dim bNoForwardToVoiceMail As Boolean = False

        ' The event value is 0 in both cases; listeners read DND for the new state.
        If m_bDND <> EvtStaticState.content.doNotDisturbActivated Then
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropDND.ToString() & "State: " & m_bDND.ToString())
            If EvtStaticState.content.doNotDisturbActivated Then
                m_bDND = True
                RaiseEvent PropertyChange(aocExtensionProperties.PropDND, 0)
            Else
                m_bDND = False
                RaiseEvent PropertyChange(aocExtensionProperties.PropDND, 0)
            End If
        End If

        ' Despite its name, this flag becomes True when a voice-mail target has any active forward
        ' type, and it is then stored as m_ForwardToVoiceMail.
        If EvtStaticState.content.forwardState.targetType = PhoneService.RallarexForwardTargetType.VOICE_MAIL Then
            If EvtStaticState.content.forwardState.type <> PhoneService.RallarexForwardType.NO_FORWARD Then
                bNoForwardToVoiceMail = True
            End If
        End If

        ' For example, target NUMBER with type ON_BUSY and number "300" fills only the busy
        ' number, so cached unconditional and delay numbers are reported as cleared. A
        ' TEXT_MESSAGE target leaves all three per-type numbers empty.
        Select Case EvtStaticState.content.forwardState.targetType
            Case PhoneService.RallarexForwardTargetType.NONE
                strOnUncondForwardNewNumber = "" 'default
                strOnBusyForwardNewNumber = "" 'default
                strOnDelayForwardNewNumber = "" 'default
            Case PhoneService.RallarexForwardTargetType.NUMBER, PhoneService.RallarexForwardTargetType.VOICE_MAIL
                Select Case EvtStaticState.content.forwardState.type
                    Case PhoneService.RallarexForwardType.NO_FORWARD
                        strOnUncondForwardNewNumber = ""
                        strOnBusyForwardNewNumber = ""
                        strOnDelayForwardNewNumber = ""
                    Case PhoneService.RallarexForwardType.IMMEDIATE
                        m_ForwardAddress.FirstName = EvtStaticState.content.forwardState.firstName
                        m_ForwardAddress.Name = EvtStaticState.content.forwardState.name
                        ' For a voice-mail target the number may be empty, so the matching
                        ' per-type value below is also "", and the forward is reported through
                        ' PropVoiceMailForward instead.
                        m_ForwardAddress.DialableNumber = EvtStaticState.content.forwardState.targetNumber   'possibly empty in case of vmail
                        m_ForwardAddress.CanonicalNumber = EvtStaticState.content.forwardState.targetNumber   'possibly empty in case of vmail
                        strOnUncondForwardNewNumber = EvtStaticState.content.forwardState.targetNumber
                        strOnBusyForwardNewNumber = ""
                        strOnDelayForwardNewNumber = ""
                    Case PhoneService.RallarexForwardType.ON_BUSY
                        m_ForwardAddress.FirstName = EvtStaticState.content.forwardState.firstName
                        m_ForwardAddress.Name = EvtStaticState.content.forwardState.name
                        m_ForwardAddress.DialableNumber = EvtStaticState.content.forwardState.targetNumber
                        m_ForwardAddress.CanonicalNumber = EvtStaticState.content.forwardState.targetNumber
                        strOnBusyForwardNewNumber = EvtStaticState.content.forwardState.targetNumber
                        strOnUncondForwardNewNumber = ""
                        strOnDelayForwardNewNumber = ""

                    Case PhoneService.RallarexForwardType.ON_NO_ANSWER

                        m_ForwardAddress.FirstName = EvtStaticState.content.forwardState.firstName
                        m_ForwardAddress.Name = EvtStaticState.content.forwardState.name
                        m_ForwardAddress.DialableNumber = EvtStaticState.content.forwardState.targetNumber
                        m_ForwardAddress.CanonicalNumber = EvtStaticState.content.forwardState.targetNumber
                        strOnUncondForwardNewNumber = ""
                        strOnBusyForwardNewNumber = ""
                        strOnDelayForwardNewNumber = EvtStaticState.content.forwardState.targetNumber

                End Select
            Case PhoneService.RallarexForwardTargetType.TEXT_MESSAGE
                strOnTextForwardNewNumber = EvtStaticState.content.forwardState.targetNumber
        End Select

        If bNoForwardToVoiceMail <> m_ForwardToVoiceMail Then
            If (bNoForwardToVoiceMail = True) Then
                m_ForwardToVoiceMail = True
            Else
                m_ForwardToVoiceMail = False
            End If

            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropVoiceMailForward.ToString() & " State: " & m_ForwardToVoiceMail.ToString())
            RaiseEvent PropertyChange(aocExtensionProperties.PropVoiceMailForward, m_ForwardToVoiceMail)
        End If
        ' When the number changes, the cache is filled by copying m_ForwardAddress, so names and
        ' number come from the same event.
        If strOnUncondForwardNewNumber <> mvarUncondForward.CanonicalNumber Then
            If strOnUncondForwardNewNumber.Length = 0 Then
                mvarUncondForward.CanonicalNumber = ""
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropUncondForward.ToString() & " Number: None")
                RaiseEvent PropertyChange(aocExtensionProperties.PropUncondForward, "")
            Else
                mvarUncondForward.Assign(m_ForwardAddress)
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropUncondForward.ToString() & " Number: " & mvarUncondForward.ToString())
                RaiseEvent PropertyChange(aocExtensionProperties.PropUncondForward, mvarUncondForward.CanonicalNumber)
            End If
        End If

        If strOnBusyForwardNewNumber <> mvarOnBusyForward.CanonicalNumber Then

            If strOnBusyForwardNewNumber.Length = 0 Then
                mvarOnBusyForward.CanonicalNumber = ""
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropOnBusyForward.ToString() & " Number: None")
                RaiseEvent PropertyChange(aocExtensionProperties.PropOnBusyForward, "")
            Else
                mvarOnBusyForward.Assign(m_ForwardAddress)
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropOnBusyForward.ToString() & " Number: " & mvarOnBusyForward.ToString())
                RaiseEvent PropertyChange(aocExtensionProperties.PropOnBusyForward, mvarOnBusyForward.CanonicalNumber)

            End If
        End If

        If strOnDelayForwardNewNumber <> mvarOnDelayForward.CanonicalNumber Then

            If strOnDelayForwardNewNumber.Length = 0 Then

                mvarOnDelayForward.CanonicalNumber = ""
                ' Clearing the delay forward also zeroes the stored delay, so a later
                ' OnDelayForward write without setting FwdDelay sends a 0-second delay.
                mvarFwdDelay = 0
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropOnDelayForward.ToString() & " Number: None")

                RaiseEvent PropertyChange(aocExtensionProperties.PropOnDelayForward, "")
            Else
                mvarOnDelayForward.Assign(m_ForwardAddress)
                ' The duration from the switch is stored in seconds, the same unit Forward sends.
                mvarFwdDelay = EvtStaticState.content.forwardState.duration
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropOnDelayForward.ToString() & " Number: " & mvarOnDelayForward.ToString() & " Delay: " & mvarFwdDelay.ToString())

                RaiseEvent PropertyChange(aocExtensionProperties.PropOnDelayForward, mvarOnDelayForward.CanonicalNumber)
            End If
        End If

        ' Unlike the forwards above, the text forward is not compared with its old value, so
        ' PropOnTextForward is raised on every static-state event.
        If strOnTextForwardNewNumber.Length = 0 Then
            Me.mvarTextForward = ""
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropOnTextForward.ToString() & " Text: None")
            RaiseEvent PropertyChange(aocExtensionProperties.PropOnTextForward, "")
        Else
            mvarTextForward = strOnTextForwardNewNumber
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropOnTextForward.ToString() & " Text: <" & mvarTextForward & ">")
            RaiseEvent PropertyChange(aocExtensionProperties.PropOnTextForward, mvarTextForward)
        End If

    End Sub

    ''' <summary>
    ''' State 1 is StateInService and 2 is StateOutOfService. A Nothing event or content leaves the
    ''' default of 2.
    ''' </summary>
    Private Sub m_Session_OnPhoneStaticState2(ByVal EvtStaticState2 As PhoneStaticStateEvent2) Handles m_Session.OnPhoneStaticState2
        ' signals the outOfService state for extension
        Dim iExtensionConnectionState As Integer = 2
        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem OnPhoneStaticState2 handler")
        ' In service only when both the logical and the physical out-of-service flags are False;
        ' And evaluates both flags.
        If (Not EvtStaticState2 Is Nothing) AndAlso (Not EvtStaticState2.content Is Nothing) _
          AndAlso ((Not EvtStaticState2.content.outOfServiceLogic.Value) And (Not EvtStaticState2.content.outOfServicePhysic.Value)) Then
            iExtensionConnectionState = 1
        End If
        ' Going through DoPropertyChangeEvent means the event is raised only when the state
        ' actually changes.
        DoPropertyChangeEvent(aocExtensionProperties.PropConnectionState, iExtensionConnectionState)
    End Sub

    Private Sub m_Session_OnUnanswdCallNotif(ByVal EvtUnanswerCallNotif As UnansweredCallEvent) Handles m_Session.OnUnanswdCallNotif
        RaiseEvent UnanswdCallNotif()
    End Sub

    ''' <summary>
    ''' Acts only from Idle and otherwise returns False. The return value is the session's
    ''' subscription result; the move to Monitoring waits for the PhoneEventSubscribed event. Until
    ''' a MonitoringStop event returns the state to Idle, further Monitor calls return False.
    ''' </summary>
    <DispId(17)> _
    Public Function Monitor(ByRef Mode As aocMonitorModes, Optional ByRef Login As String = "", Optional ByRef Password As String = "") As Boolean
        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem::Monitor(): ")

        If mvarStateMonitoring = MonitoringState.Idle Then
            mvarStateMonitoring = MonitoringState.InProgress
            Monitor = m_Session.PhoneEventSubscription
            ' Pushing OutOfService here ensures the later InService from OnPhoneSubscription or a
            ' service-state event counts as a change and raises PropConnectionState. If the state
            ' is already OutOfService, nothing is raised here.
            DoPropertyChangeEvent(aocExtensionProperties.PropConnectionState, aocExtensionStates.StateOutOfService) 'this is to fake set service state
            mvarMonitorReport = 0
            Me.CallItems.UpdateCallsCapabilities()
        End If
    End Function

    ''' <summary>
    ''' Runs when the session reports monitoring stopped, whether MonitorStop asked for it or not; a
    ''' logout is done only for a requested stop.
    ''' </summary>
    Private Sub OnMonitoringStop() Handles m_Session.MonitoringStop

        mvarMonitorReport = 0
        If m_bMonitoringStopRequested Then
            m_Session.Logout()
        End If
        If mvarStateMonitoring <> MonitoringState.Idle Then 'deferring this state update to the moment the monitoring is actually effective
            Try
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event MonitoringStop Address: " & Me.Address.ToString())
                mvarStateMonitoring = MonitoringState.Idle
                m_ConnectionState = aocExtensionStates.StateOutOfService
                If Not m_IpApi Is Nothing Then
                    m_IpApi.IPSetClose()
                End If
                RaiseEvent MonitoringStop(Me.Address)
            Catch ex As Exception
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, " Raise Event MonitoringStop exception " & ex.ToString)
            Finally
                ' Cached DND, forward and capability state is reset even when a MonitoringStop
                ' handler throws, so the next monitoring session compares against defaults.
                ReinitStaticState()
            End Try


        End If
        ' Cleared on every stop event, so a later stop the switch starts on its own does not log
        ' out.
        m_bMonitoringStopRequested = False

    End Sub

    Private Sub OnPhoneSubscription() Handles m_Session.PhoneEventSubscribed

        ' This is the only place the state becomes Monitoring, so VMConnect and MonitorStop see
        ' Monitoring only after the switch confirmed the subscription.
        mvarStateMonitoring = MonitoringState.Monitoring
        mvarMonitorReport = 1
        MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event Monitoring Address: " & Me.Address.ToString())
        If Not m_IpApi Is Nothing Then
            ' A line handle of 0 is passed to IPSetInit.
            Dim aLineHandle As Integer = 0
            If Not bFirstInit Then
                m_IpApi.IPSetInit(aLineHandle)
            Else
                bFirstInit = False
            End If

        End If
        RaiseEvent Monitoring(Me.Address)
        ' Without an expected service-state event the extension is declared in service at once;
        ' otherwise it stays out of service until OnPhoneStaticState2 reports otherwise.
        If Not m_bExpectServiceStateNotification Then
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Not expecting service state notification; Faking in service")
            DoPropertyChangeEvent(aocExtensionProperties.PropConnectionState, aocExtensionStates.StateInService) 'I put this because there is no need to have service state event right after monitoring
        Else
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Expecting service state notification later; Not faking in service")
        End If
    End Sub

    ''' <summary>
    ''' Sends the unsubscription with a 2000 ms timeout and returns True whatever it reported. The
    ''' state is not changed here; the session's MonitoringStop event is what returns it to Idle.
    ''' </summary>
    <DispId(18)> _
    Public Function MonitorStop() As Boolean
        m_bMonitoringStopRequested = True
        ' Sets the session timeout to 2000 ms before the unsubscription request is sent.
        m_Session.TimeoutMs = 2000
        MonitorStop = m_Session.PhoneEventUnSubscription

        If mvarStateMonitoring = MonitoringState.Monitoring Then
            mvarMonitorReport = 0
            m_Session.Logout() 'still needed by client to know that the extensionitem is disconected
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event MonitoringStop Address: " & Me.Address.ToString())
            RaiseEvent MonitoringStop(Me.Address)

        End If

        MonitorStop = True

    End Function

    <DispId(19)> _
    Public ReadOnly Property MonitorReport() As Integer
        Get
            MonitorReport = mvarMonitorReport
        End Get
    End Property

    ''' <summary>
    ''' Created on first read and linked to this extension; the extension's EntryID is copied in at
    ''' that moment only.
    ''' </summary>
    <DispId(20)> _
    Public ReadOnly Property CallItems() As CallItems

        Get
            If mvarCallItems Is Nothing Then
                mvarCallItems = New CallItems
                mvarCallItems.ExtensionEntryID = mvarEntryID
                mvarCallItems.Attachment.Parent = Me
            End If
            CallItems = mvarCallItems
        End Get

    End Property

    <DispId(21)> _
    Public ReadOnly Property ConnectionState() As aocExtensionStates
        Get
            ConnectionState = m_ConnectionState

        End Get
    End Property


    ''' <summary>
    ''' Bits only accumulate here until ReinitStaticState resets them. Starting from 0, a read
    ''' returns CapsForwardCancel, CapsForwardUnconditionnal, CapsForwardOnBusy, CapsDND,
    ''' CapsCallDeflect and CapsCallDTMF, that is &amp;H605C or 24668.
    ''' </summary>
    <DispId(22)> _
    Public ReadOnly Property Capabilities() As aocExtensionCapabilities
        Get
            m_Capabilities = m_Capabilities Or aocExtensionCapabilities.CapsDND Or aocExtensionCapabilities.CapsForwardCancel Or aocExtensionCapabilities.CapsForwardUnconditionnal Or aocExtensionCapabilities.CapsForwardOnBusy Or aocExtensionCapabilities.CapsCallDeflect Or aocExtensionCapabilities.CapsCallDTMF
            Capabilities = m_Capabilities
        End Get
    End Property

    ''' <summary>
    ''' Only PropConnectionState with StateInService or StateOutOfService changes anything; other
    ''' properties and values are ignored. For example, from OutOfService, passing 1 switches to
    ''' InService and raises the event, and passing 1 again raises nothing. The function returns
    ''' Nothing.
    ''' </summary>
    <DispId(24)> _
    Public Function DoPropertyChangeEvent(ByRef _Property As aocExtensionProperties, ByRef value As Object) As Object

        Dim myPreviousConnectionState As aocExtensionStates
        myPreviousConnectionState = m_ConnectionState

        ' With Option Strict Off the Object value is compared by numeric value, so both an Integer
        ' 1 and an aocExtensionStates value match.
        If (_Property = aocExtensionProperties.PropConnectionState) And (value = aocExtensionStates.StateInService) Then
            m_ConnectionState = aocExtensionStates.StateInService
        ElseIf (_Property = aocExtensionProperties.PropConnectionState) And (value = aocExtensionStates.StateOutOfService) Then
            m_ConnectionState = aocExtensionStates.StateOutOfService
        End If


        If myPreviousConnectionState <> m_ConnectionState Then
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & _Property.ToString() & " - Connection State " & m_ConnectionState.ToString())

            RaiseEvent PropertyChange(_Property, m_ConnectionState)
        End If

    End Function

    ''' <summary>
    ''' Stores a value under a name and raises CustomPropertyChange whether or not the value
    ''' changed. Returns True when stored, and False only when some other exception was logged.
    ''' </summary>
    <DispId(25)> _
    Public Function SetCustomProperty(ByRef Name As String, ByRef value As String) As Boolean

        Dim b_SetCustomProperty As Boolean = False
        Dim tmpProperty As Object
        Try

            ' Reading the key first makes a missing name throw ArgumentException, which sends
            ' control to the add path below.
            tmpProperty = CustomProperties.Item(Name)
            ' Pre-V2.0, raise property change event only if the value actually changed.
            '  TSP does not do this. Raise anyway.
            If CustomProperties.Item(Name) <> value Then
                ' Replacing means remove then add, because a Collection item cannot be changed in
                ' place; the entry moves to the end of the collection's order.
                CustomProperties.Remove(Name)
                CustomProperties.Add(value, Name)
            End If
            b_SetCustomProperty = True

            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem Raise Event CustomPropertyChange: " & Name.ToString() & "=" & value)
            RaiseEvent CustomPropertyChange(Name, value)
        Catch e As ArgumentException
            CustomProperties.Add(value, Name)
            b_SetCustomProperty = True
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem Raise Event CustomPropertyChange (New): " & Name.ToString() & "=" & value)
            RaiseEvent CustomPropertyChange(Name, value)
        Catch e As System.IndexOutOfRangeException
            CustomProperties.Add(value, Name)
            b_SetCustomProperty = True
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem Raise Event CustomPropertyChange (New): " & Name.ToString() & "=" & value)
            RaiseEvent CustomPropertyChange(Name, value)
        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, ex.ToString)
        Finally
            tmpProperty = Nothing
        End Try

        Return b_SetCustomProperty

    End Function

    ''' <summary>
    ''' Returns Nothing for a missing name. Name is an Object, so a number is taken as a 1-based
    ''' position and an out-of-range one is also treated as missing.
    ''' </summary>
    <DispId(26)> _
    Public Function GetCustomProperty(ByRef Name As Object) As Object
        GetCustomProperty = Nothing
        Try
            GetCustomProperty = CustomProperties.Item(Name)
        Catch e As ArgumentException
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem GetCustomProperty: " & Name.ToString() & " doesn't exist.")
        Catch e As System.IndexOutOfRangeException
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "ExtensionItem GetCustomProperty: " & Name.ToString() & " doesn't exist.")
        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, ex.ToString & " : attempting to get an Item in a collection")
        End Try
    End Function

    ''' <summary>
    ''' Sends one forward request chosen by ForwardMode and raises PropForwardMode with 0 once the
    ''' request has been sent, not when it is confirmed. Cached forward numbers change only when the
    ''' next static-state event reports them. Any exception is logged and not rethrown.
    ''' </summary>
    <DispId(27)> _
    Public Sub Forward(ByVal ForwardMode As Integer, ByVal ForwardAddress As String, ByVal Delay As Integer, Optional ByVal FwdType As aocForwardTargetType = aocForwardTargetType.Number)
        Try
            Dim ForwardedAddress As String
            Dim pAddress As Address

            pAddress = New Address
            If ForwardMode <> aocForwardModes.Text Then 'avoid unecessary translate for text numbers. 0x100000 OXO text call back.
                ' Dialable form is preferred; when translation leaves it empty, the raw address is
                ' sent.
                pAddress.Number(ValtaZa.Address.aocAddressCallOrigin.OriginOutbound) = ForwardAddress
                If pAddress.DialableNumber.Length <> 0 Then
                    ForwardedAddress = pAddress.DialableNumber
                Else
                    ForwardedAddress = ForwardAddress
                End If
            End If

            ' An empty session ID means no login yet, so one is made before any request.
            If m_Session.SessionID.Length = 0 Then
                m_Session.Login()
            End If

            Select Case ForwardMode
                '   New force to configure TapiCall to reset the forward to No_Forward CSR OTD000058558 31-Aug-2010
                Case aocForwardModes.ForwardCancel
                    Dim forwardDisable As New RallarexForwardState
                    forwardDisable.sessionId = Nothing
                    forwardDisable.type = PhoneService.RallarexForwardType.NO_FORWARD
                    forwardDisable.targetNumber = ""
                    forwardDisable.duration = 0
                    forwardDisable.firstName = ""
                    forwardDisable.name = ""
                    forwardDisable.targetType = RallarexForwardTargetType.NONE

                    m_ForwardToVoiceMail = False

                    ' Cancel sends NO_FORWARD with an empty target and also turns DND off, so
                    ' clearing any forward clears DND as well.
                    m_Session.setForwardState(forwardDisable)
                    m_Session.setDoNotDisturbState(False)

                    'Uncond Fwd mode. Static state
                Case aocForwardModes.ForwardUnconditionnal
                    Dim forwardState As New RallarexForwardState
                    forwardState.sessionId = Nothing
                    forwardState.type = PhoneService.RallarexForwardType.IMMEDIATE
                    forwardState.targetNumber = ForwardedAddress
                    forwardState.duration = 0
                    forwardState.firstName = ""
                    forwardState.name = ""

                    ' Voice mail overrides the given target: the target type becomes VOICE_MAIL
                    ' and the number is emptied.
                    If m_ForwardToVoiceMail Then
                        forwardState.targetType = RallarexForwardTargetType.VOICE_MAIL
                        forwardState.targetNumber = ""
                    Else
                        forwardState.targetType = FwdType
                    End If
                    m_Session.setForwardState(forwardState)


                    'sending state for forward after N seconds
                Case aocForwardModes.ForwardAfterXSeconds 'on no answer
                    Dim forwardDelay As New RallarexForwardState
                    forwardDelay.sessionId = Nothing
                    forwardDelay.type = PhoneService.RallarexForwardType.ON_NO_ANSWER
                    forwardDelay.targetNumber = ForwardedAddress
                    ' Delay is in milliseconds and the switch gets whole seconds; CInt rounds to
                    ' even, so 2500 ms becomes 2 and 3500 ms becomes 4.
                    forwardDelay.duration = CInt(Delay / 1000)
                    forwardDelay.firstName = ""
                    forwardDelay.name = ""
                    If m_ForwardToVoiceMail Then
                        forwardDelay.targetType = RallarexForwardTargetType.VOICE_MAIL
                        forwardDelay.targetNumber = ""
                    Else
                        forwardDelay.targetType = RallarexForwardTargetType.NUMBER
                    End If

                    m_Session.setForwardState(forwardDelay)


                    'sending state for ON BUSY forward. Static state 
                Case aocForwardModes.ForwardOnBusy 'on busy
                    Dim forwardOnBusy As New RallarexForwardState
                    forwardOnBusy.sessionId = Nothing
                    forwardOnBusy.type = PhoneService.RallarexForwardType.ON_BUSY
                    forwardOnBusy.targetNumber = ForwardedAddress
                    forwardOnBusy.duration = 0
                    forwardOnBusy.firstName = ""
                    forwardOnBusy.name = ""
                    If m_ForwardToVoiceMail Then
                        forwardOnBusy.targetType = RallarexForwardTargetType.VOICE_MAIL
                        forwardOnBusy.targetNumber = ""
                    Else
                        forwardOnBusy.targetType = RallarexForwardTargetType.NUMBER
                    End If
                    m_Session.setForwardState(forwardOnBusy)

                Case aocForwardModes.Text 'on text
                    Dim forwardText As New RallarexForwardState
                    forwardText.sessionId = Nothing
                    forwardText.type = PhoneService.RallarexForwardType.IMMEDIATE
                    ' The text forward sends the raw address, since text numbers skip translation
                    ' above.
                    forwardText.targetNumber = ForwardAddress
                    forwardText.duration = 0
                    forwardText.firstName = ""
                    forwardText.name = ""
                    forwardText.targetType = RallarexForwardTargetType.TEXT_MESSAGE
                    ' A text forward clears the local voice-mail flag, so the next number forward
                    ' goes to the number unless the flag is set again.
                    m_ForwardToVoiceMail = False
                    m_Session.setForwardState(forwardText)
            End Select


            MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "Raise Event PropertyChange: " & aocExtensionProperties.PropForwardMode.ToString() & " Mode: " & CType(ForwardMode, aocForwardModes).ToString())
            RaiseEvent PropertyChange(aocExtensionProperties.PropForwardMode, 0)
        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, "Forward exception occur: " & ex.ToString)

        End Try
    End Sub

    <DispId(28)> _
    Public Property DND() As Boolean
        Get
            DND = m_bDND
        End Get
        Set(ByVal value As Boolean)

            Try
                ' Uses the session getter so a cleared session is rebuilt; m_bDND is left alone
                ' and changes only when the switch reports the new DND state.
                If session IsNot Nothing Then
                    If m_Session.SessionID.Length = 0 Then
                        m_Session.Login()
                    End If
                    m_Session.setDoNotDisturbState(value)
                End If

            Catch ex As Exception
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, "Set DND exception occur: " & ex.ToString)

            End Try

        End Set
    End Property

    ''' <summary>
    ''' Replacing the object means later static-state events write into the client's Address
    ''' instance.
    ''' </summary>
    <DispId(29)> _
    Public Property ForwardAddress() As Address
        Get
            ForwardAddress = m_ForwardAddress
        End Get
        Set(ByVal value As Address)
            m_ForwardAddress = value
        End Set
    End Property

    <DispId(30)> _
    Public Property OnBusyForward() As String
        Get
            OnBusyForward = mvarOnBusyForward.CanonicalNumber
        End Get
        Set(ByVal value As String)
            ' With Option Strict Off a non-zero length counts as True. An empty value sends
            ' ForwardCancel, which clears every forward and DND, and deletes the saved delay
            ' settings.
            If Len(value) Then
                Forward(aocForwardModes.ForwardOnBusy, value, 0)
            Else
                Forward(aocForwardModes.ForwardCancel, "", 0)
                SaveDelayForward(value)
            End If

        End Set
    End Property

    <DispId(31)> _
    Public Property UncondForward() As String
        Get
            UncondForward = mvarUncondForward.CanonicalNumber
        End Get
        Set(ByVal value As String)
            If Len(value) Then
                Forward(aocForwardModes.ForwardUnconditionnal, value, 0)
            Else
                Forward(aocForwardModes.ForwardCancel, "", 0)
            End If
            ' nicer than forcing the value write code everywhere. Used when the configuration file is automodified.
            SaveDelayForward(value)

        End Set
    End Property

    <DispId(32)> _
    Public Property OnTextForward() As String
        Get
            OnTextForward = mvarTextForward
        End Get
        Set(ByVal value As String)

            ' Unlike the other forward setters, this one updates the cached text at once rather
            ' than waiting for a static-state event.
            If Len(value) Then
                Forward(aocForwardModes.Text, value, 0)
            Else
                Forward(aocForwardModes.ForwardCancel, "", 0)
            End If
            mvarTextForward = value
        End Set
    End Property

    <DispId(33)> _
    Public Property OnDelayForward() As String
        Get
            OnDelayForward = mvarOnDelayForward.CanonicalNumber
        End Get
        Set(ByVal value As String)
            ' Set FwdDelay first: the current value in seconds is converted to milliseconds here,
            ' and Forward converts it back.
            If Len(value) Then
                Forward(aocForwardModes.ForwardAfterXSeconds, value, mvarFwdDelay * 1000)
            Else
                Forward(aocForwardModes.ForwardCancel, "", 0)
            End If
            SaveDelayForward(value)
        End Set
    End Property

    <DispId(34)> _
    Public Property ForwardToVoiceMail() As Boolean
        Get
            ForwardToVoiceMail = m_ForwardToVoiceMail
        End Get
        Set(ByVal value As Boolean)
            ' Only the local flag changes; it takes effect on the next Forward call and may be
            ' overwritten by the next static-state event.
            m_ForwardToVoiceMail = value

        End Set
    End Property

    <DispId(35)> _
    Public Property FwdDelay() As Short
        Get
            FwdDelay = mvarFwdDelay
        End Get
        Set(ByVal value As Short)
            mvarFwdDelay = value
        End Set
    End Property

    ''' <summary>
    ''' Persists or deletes the delay forward and its delay in seconds under a section named by the
    ''' shortened line name. The company name comes from the running assembly's file version info.
    ''' An empty value deletes both keys.
    ''' </summary>
    Private Sub SaveDelayForward(ByRef ToSet As String)
        Dim cnfg As New aocUtils.CRegSettings
        cnfg.Company = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).CompanyName
        cnfg.AppName = "4902\ValtaZa\Settings"
        If ToSet.Length Then
            cnfg.SaveSetting(LineNameShort(mvarLineName), "OnDelayForward", ToSet)
            cnfg.SaveSetting(LineNameShort(mvarLineName), "FwdDelay", mvarFwdDelay.ToString)
        Else
            cnfg.DeleteSetting(LineNameShort(mvarLineName), "OnDelayForward")
            cnfg.DeleteSetting(LineNameShort(mvarLineName), "FwdDelay")
        End If
    End Sub


    <DispId(36)> _
    Public Sub UnPark(ByVal DialableAddress As String)


    End Sub

    <DispId(37)> _
    Public Sub Pickup(ByVal DialableAddress As String)
        Try
            Dim reply As RallarexStatus
            ' A non-empty number makes a directed pickup of that number; an empty one makes a
            ' group pickup. A Nothing address throws on Length and is logged. The reply is not
            ' inspected.
            If DialableAddress.Length Then
                Dim myPickupAOCCall As New PickupCall
                myPickupAOCCall.number = DialableAddress
                myPickupAOCCall.sessionId = m_Session.SessionID
                reply = m_Session.pickupCall(myPickupAOCCall)
            Else
                reply = m_Session.groupPickup
            End If


        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, "Pickup exception occur: " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Cuts the name before its second " - ". For "201 - Alice - Desk", the first match is at 4,
    ''' the search restarts at 7, the second match is at 12, and Left keeps 11 characters: "201 -
    ''' Alice". With fewer than two separators the name is returned unchanged.
    ''' </summary>
    <DispId(38)> _
    Public Function LineNameShort(ByRef sLineName As String) As String
        Dim sLineNameShort As String
        Dim sTmpString As Short
        sTmpString = InStr(InStr(1, sLineName, " - ", CompareMethod.Text) + Len(" - "), sLineName, " - ", CompareMethod.Text)

        sLineNameShort = sLineName
        If sTmpString > 0 Then
            sLineNameShort = Left(sLineName, sTmpString - 1)
        End If
        LineNameShort = sLineNameShort
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property UserLogin() As String
        Get
            UserLogin = m_login
        End Get
        Set(ByVal value As String)
            ' Also pushed into the session, which the session getter rebuilds if needed.
            m_login = value
            session.UserLogin = m_login
        End Set
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property UserPassword() As String
        Get
            UserPassword = m_password
        End Get
        Set(ByVal value As String)
            m_password = value
            session.Password = m_password
        End Set
    End Property

    ''' <summary>
    ''' Fetched once with the current UserLogin and then cached, so a later login change does not
    ''' refresh it. After a failed fetch it returns Nothing and tries again on the next read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
Public ReadOnly Property OxoUserProfile() As OXOuserProfile
        Get

            Try

                If m_OxoUserProfile Is Nothing Then
                    Dim myOxoUserProfileResult As OXOuserProfileResult
                    myOxoUserProfileResult = m_Session.getOXOUserProfile(UserLogin)
                    m_OxoUserProfile = myOxoUserProfileResult.oxoUserProfile
                End If
            Catch ex As Exception
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, "OxoUserProfile exception occur: " & ex.ToString)
            End Try

            OxoUserProfile = m_OxoUserProfile

        End Get

    End Property


    <System.Runtime.InteropServices.ComVisible(False)> _
Public Property ExpectServiceStateNotification() As Boolean
        Get
            ExpectServiceStateNotification = m_bExpectServiceStateNotification
        End Get
        Set(ByVal value As Boolean)
            m_bExpectServiceStateNotification = value
        End Set
    End Property

    ''' <summary>
    ''' The switch reports the current line number, which then becomes this extension's Address.
    ''' </summary>
    Private Sub OnUserInformation(ByVal CurrentLineNumber As String) Handles m_Session.OnUserInformation
        Me.Address = CurrentLineNumber
    End Sub

    ''' <summary>
    ''' Asks the switch to route the extension to a home number, translated to dialable form when
    ''' possible. Returns True only for status code 0; other codes and a Nothing result are logged
    ''' and give False. m_IsNomad changes only when the switch later sends a nomad-state event.
    ''' </summary>
    <DispId(39)> _
    Public Function nomadLogin(ByRef HomeNumber As String) As Boolean
        nomadLogin = False
        Try
            Dim myNomadResult As PhoneService.RallarexStatus
            Dim myNomadLogin = New PhoneService.NomadLogin

            If m_Session.SessionID.Length = 0 Then
                m_Session.Login()
            End If

            Dim DialableHomeNumber As String
            Dim pAddress As Address
            pAddress = New Address
            pAddress.Number(ValtaZa.Address.aocAddressCallOrigin.OriginOutbound) = HomeNumber
            If pAddress.DialableNumber.Length <> 0 Then
                DialableHomeNumber = pAddress.DialableNumber
            Else
                DialableHomeNumber = HomeNumber
            End If
            myNomadLogin.homeNumber = DialableHomeNumber
            myNomadLogin.mode = PhoneService.NomadMode.privatePhone
            myNomadResult = m_Session.nomadLogin(myNomadLogin)

            If Not myNomadResult Is Nothing Then

                If myNomadResult.code = 0 Then
                    nomadLogin = True
                Else
                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "nomadLogin result error- Code: " & myNomadResult.code.ToString() & " - Label: " & myNomadResult.label)
                End If
            Else
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "nomadLogin result is nothing")
            End If

        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, "nomadLogin exception occur: " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the switch answers with status code 0; errors and a Nothing result
    ''' are logged, and exceptions are caught.
    ''' </summary>
    <DispId(40)> _
    Public Function nomadLogout() As Boolean
        nomadLogout = False
        Try
            Dim myNomadResult As PhoneService.RallarexStatus

            If m_Session.SessionID.Length = 0 Then
                m_Session.Login()
            End If

            myNomadResult = m_Session.nomadLogout()

            If Not myNomadResult Is Nothing Then
                If myNomadResult.code = 0 Then
                    nomadLogout = True

                Else
                    MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "nomadLogout result error- Code: " & myNomadResult.code.ToString() & " - Label: " & myNomadResult.label)
                End If
            Else
                MyGLog.Add(Assembly.AOCEXTENSION, Severity.INFO, Category.AOC, "nomadLogout result is nothing")
            End If

        Catch ex As Exception
            MyGLog.Add(Assembly.AOCEXTENSION, Severity.ERR, Category.APPLICATION, "nomadLogout exception occur: " & ex.ToString)
        End Try

    End Function

    <DispId(41)> _
    Public Property IsNomadicActivated() As Boolean
        Get
            IsNomadicActivated = mvarIsNomadicActivated
        End Get
        Set(ByVal Value As Boolean)
            mvarIsNomadicActivated = Value
        End Set
    End Property

    ''' <summary>
    ''' Fetches the static state directly and replays the active settings as PropertyChange events
    ''' without updating any cache. Unlike OnPhoneStaticState, it reports only what is set, never a
    ''' cleared value.
    ''' </summary>
    <DispId(42)> _
    Public Function GetForwardStateByEvent() As Boolean
        Dim staticstate = New PhoneService.RallarexStaticState
        If Not (m_Session Is Nothing) Then
            staticstate = m_Session.getStaticState()

            If Not staticstate Is Nothing Then

                Dim strOnBusyForwardNewNumber As String = ""
                Dim strOnUncondForwardNewNumber As String = ""
                Dim strOnTextForwardNewNumber As String = ""
                Dim strOnDelayForwardNewNumber As String = ""
                Dim bNoForwardToVoiceMail As Boolean = False

                ' DND is reported only when active, with the same 0 value as the static-state
                ' handler.
                If staticstate.doNotDisturbActivated = True Then

                    RaiseEvent PropertyChange(aocExtensionProperties.PropDND, 0)

                End If

                If staticstate.forwardState.targetType = RallarexForwardTargetType.VOICE_MAIL Then
                    If staticstate.forwardState.type <> PhoneService.RallarexForwardType.NO_FORWARD Then

                        ' The event carries the cached voice-mail flag, not a value read from the
                        ' fetched state.
                        RaiseEvent PropertyChange(aocExtensionProperties.PropVoiceMailForward, m_ForwardToVoiceMail)

                    End If
                End If

                ' Only the one active forward is replayed, with the raw target number from the
                ' switch.
                Select Case staticstate.forwardState.targetType
                    Case RallarexForwardTargetType.NUMBER, RallarexForwardTargetType.VOICE_MAIL
                        Select Case staticstate.forwardState.type
                            Case PhoneService.RallarexForwardType.IMMEDIATE
                                strOnUncondForwardNewNumber = staticstate.forwardState.targetNumber
                                RaiseEvent PropertyChange(aocExtensionProperties.PropUncondForward, strOnUncondForwardNewNumber)
                            Case PhoneService.RallarexForwardType.ON_BUSY
                                strOnBusyForwardNewNumber = staticstate.forwardState.targetNumber
                                RaiseEvent PropertyChange(aocExtensionProperties.PropOnBusyForward, strOnBusyForwardNewNumber)
                            Case PhoneService.RallarexForwardType.ON_NO_ANSWER
                                strOnDelayForwardNewNumber = staticstate.forwardState.targetNumber
                                RaiseEvent PropertyChange(aocExtensionProperties.PropOnDelayForward, strOnDelayForwardNewNumber)

                        End Select
                    Case RallarexForwardTargetType.TEXT_MESSAGE
                        strOnTextForwardNewNumber = staticstate.forwardState.targetNumber
                        RaiseEvent PropertyChange(aocExtensionProperties.PropOnTextForward, strOnTextForwardNewNumber)

                    Case Else
                        'Do nothing

                End Select

            End If
        End If

    End Function

#End Region

End Class
