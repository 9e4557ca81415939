' Models one telephone call for COM and .NET clients: commands such as Answer, Dial, Hold,
' Transfer, Conference and the recording calls send requests through the XMLServices session of
' the ExtensionItem reached via Attachment.Parent (a CallItems) and that collection's own
' Attachment.Parent. Notifications come back through OnCallChange and OnCallState, which translate
' the service's states, causes and capability bits into this class's enums, fill the address
' properties and raise the matching events plus PropertyChange. A consultation pairs two instances
' through AssociatedConsultationCall and AssociatedReferenceCall, and transitions on one leg
' update the other. The instance listens to its own Cleared and Connected events to move the
' extension's handset on or off hook.
Option Strict Off
Option Explicit On

Imports ValtaZa.PhoneService
Imports System.Web.Services.Protocols
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass publishes the public members and events to COM under the three identifiers declared
''' below; members marked ComVisible(False) remain callable from .NET but are hidden from COM
''' clients.
''' </summary>
<ComClass(CallItem.ClassId, CallItem.InterfaceId, CallItem.EventsId)> Public Class CallItem

    'These GUIDs provide the COM identity for this class
    'and its COM interfaces. If you change them, existing
    'clients will no longer be able to access the class.
    Friend Const ClassId As String = "C1D9E008-0D62-4bcd-AC44-22E94CC019DE"
    Friend Const InterfaceId As String = "1EFB628C-9084-4321-B5CD-D5FA9C172BE2"
    Friend Const EventsId As String = "E6903F6A-6100-4fa4-882A-B983B53945ED"

    ''' <summary>
    ''' Values held by State and PreviousState. A new instance starts at CallStateNone (0) because
    ''' mvarState is not initialised; OnCallChange maps service states onto these, CallItem_Released
    ''' moves to callstateCleared or CallStateReleasing, and setting State to callstateCleared
    ''' through the public property additionally raises Cleared.
    ''' </summary>
    Enum aocCallStates
        CallStateNone = 0
        CallStateOffering = 1
        CallStateAlerting = 2
        CallStateConnected = 3
        CallStateOnHold = 4
        CallStateOnHoldForConsultation = 5
        CallStateConsultationAlerting = 6
        CallStateConsultationConnected = 7
        CallStateConsultationOnHold = 8
        CallStateConferenced = 9
        callstateCleared = 10
        CallStateReOffering = 11
        CallStateReCalling = 12
        CallStateConsultationCleared = 13
        CallStateRecording = 14
        CallStateReleasing = 15
        CallStateInit = 16
    End Enum
    ''' <summary>
    ''' Capability set saved by TranslateCapabilities just before it strips CallAnswer because some
    ''' call in the same collection is conferenced; RestoreCallCapabilities republishes it and
    ''' resets it. CallNone (0) doubles as the marker for nothing saved, so a saved set that was
    ''' itself empty is not restored.
    ''' </summary>
    Private m_UnmodifiedCallCapabilities As aocCallCapabilities = aocCallCapabilities.CallNone
    ''' <summary>
    ''' Points at this same instance (assigned in the constructor) so that the Handles clauses of
    ''' OnCleared_Me and m_InstanceOnMe_Connected run every time this object raises Cleared or
    ''' Connected, from whichever method raises them.
    ''' </summary>
    Private WithEvents m_InstanceOnMe As CallItem
    Enum aocRecordOnLineStatus
        RecordDisable = 0
        RecordEnable = 1
        RecordInProgress = 2
        RecordInProgressPause = 2
    End Enum
    ''' <summary>
    ''' Selector passed as the first argument of PropertyChange. For PropState, PropReason,
    ''' PropOrigin, PropCapabilities, PropCorrelator and PropAcdInfo the second argument carries the
    ''' new value; for the address entries OnCallChange passes 0, so a listener must read the
    ''' matching address property to see the change.
    ''' </summary>
    Enum aocCallProperties
        PropState = 0
        PropOrigin
        PropReason
        PropOriginalCallerAddress
        PropOriginalCalledAddress
        PropCurrentAddress
        PropAlertingAddress
        PropConsultationAddress
        PropRedirectedAddress
        PropCapabilities
        PropRecording
        PropCorrelator
        PropAcdInfo
    End Enum
    ''' <summary>
    ''' Bit flags that can be combined: OnCallState and OnCallChange store ReasonNormal Or
    ''' ReasonNoAnswer (1 + 64 = 65) for an unanswered call, and TranslateReason returns
    ''' ReasonForwarded Or ReasonBusy (16 + 32 = 48) for a busy forward.
    ''' </summary>
    <Flags()> _
    Enum aocCallReason
        ResoneNone = 0
        ReasonNormal = 1 'Remote party invoked normal call clearing.
        ReasonUnknown = 2 'The reason is not known.
        ReasonReject = 4 'Not used
        ReasonPickup = 8 'Call was picked up by another party.
        ReasonForwarded = 16 'Forwarding diversion was active by Called Device.
        ReasonBusy = 32 'The called address connection is fully used.
        ReasonNoAnswer = 64 'Remote party did not answer with in a specified period of time.
        ReasonBadAddress = 128 'Not used
        ReasonUnreachable = 256 'User busy
        ReasonReminder = 512 'Call transfer finished successfully.
        ReasonUnavail = 2048 'Called device was out of service
    End Enum
    ''' <summary>
    ''' Flags published through Capabilities. The service's own capability bits are laid out
    ''' differently and are mapped by TranslateCapabilities, for example service bit 16 becomes
    ''' CallTransfer (128) and service bit 1024 becomes CallGenerateDTMF (16384);
    ''' ExtendedFeaturesCapabilities may then add or replace consultation-related flags.
    ''' </summary>
    <Flags()> _
    Enum aocCallCapabilities
        CallNone = 0 'No Call Capabilities.
        CallAnswer = 1 'CallAnswer capability from phone service.
        CallClear = 2 'CallClear capability from phone service.
        CallHold = 4 'CallHold capability from phone service.
        CallReconnect = 8 'CallReconnect capability from phone service.
        CallConsultationCall = 16 'CallConsulationCall capability from phone service.
        CallSwapHold = 32 'CallSwapHold capability from phone service.
        CallCancelConsultation = 64 'CallCancelConsultation capability from phone service.
        CallTransfer = 128 'CallTransfer capability from phone service.
        CallConference = 256 'CallConference capability from phone service.
        CallCancelConference = 512 'CallCancelConference capability from phone service.
        CallDeflect = 1024 'CallDeflect capability from phone service
        CallPark = 2048 'CallPark capability from phone service
        CallIntrude = 4096 'CallIntrude capability from phone service
        CallCallBack = 8192 'CallCollBack capability from phone service
        CallGenerateDTMF = 16384 'CallGenerateDTMF capability from phone service
        CallRecordOnlineStart = 32768 'CallRecordOnline capability from phone service
        CallRecordOnlineStop = 65536 'CallRecordOnlineStop capability from phone service
        CallRecordOnlinePause = 131072 'CallRecordOnlinePause capability from phone service
        CallRecordOnlineContinue = 262144 'CallRecordOnlineContinue capability from phone service
        CallRecordOnlineCancel = 524288 'CallRecordOnlineCancel capability from phone service
    End Enum
    'Not in Specification.xls
    <Flags()> _
    Enum aocCallOrigin
        ''' <summary>
        ''' OriginInbound is 0, so an inbound call is just the absence of OriginOutbound; mvarOrigin
        ''' holds combinations such as OriginInternal Or OriginOutbound (2 + 1 = 3), and the _Origin
        ''' getter converts them to the Address class's own origin flags.
        ''' </summary>
        OriginInbound = 0
        OriginOutbound = 1
        OriginInternal = 2
        OriginExternal = 4
    End Enum
    ''' <summary>
    ''' Raised by CallItem_Offering. The arguments are ByRef and mvarReason is passed as a field of
    ''' the same type, so a .NET handler that assigns Reason writes straight into this call's stored
    ''' reason.
    ''' </summary>
    Public Event Offering(ByRef OriginalCallerAddress As Address, ByRef Origin As aocCallOrigin, ByRef Reason As aocCallReason)
    ''' <summary>
    ''' Raised when the call ends: by the State setter, by CallItem_Cleared, and by the catch blocks
    ''' of many commands and of CallItem_Released with OriginalCalledAddress and ReasonUnavail.
    ''' OnCleared_Me handles every raise and puts the extension's handset on hook, so a failed
    ''' command also triggers that.
    ''' </summary>
    Public Event Cleared(ByRef ClearedAddress As Address, ByRef Reason As aocCallReason)
    Public Event Alerting(ByRef AlertingAddress As Address)
    Public Event Connected(ByRef CurrentAddress As Address)
    ''' <summary>
    ''' Raised by SetCustomProperty after every successful store, including when the stored value
    ''' was already equal to the new one.
    ''' </summary>
    Public Event CustomPropertyChange(ByRef Name As String, ByRef value As Object)
    Public Event OnHold()
    Public Event ReOffering() 'Only TelCon1.8
    Public Event Reconnected(ByRef CurrentAddress As Address)
    ''' <summary>
    ''' Raised from OnCallChange when an unlinked call becomes connected in a notification that also
    ''' changed CurrentAddress; both arguments are the same CurrentAddress object.
    ''' </summary>
    Public Event NewConnected(ByRef RedirectingAddress As Address, ByRef RedirectedAddress As Address)
    Public Event OnHoldForConsultation()
    Public Event ConsultationAlerting(ByRef ConsultationAddress As Address)
    Public Event ConsultationConnected(ByRef ConsultationAddress As Address)
    Public Event ConsultationOnHold()
    Public Event ConsultationCleared()
    Public Event Conferenced()
    Public Event Intruding(ByRef CurrentAddress As Address) 'Only TelCon1.8
    Public Event Recalling(ByRef AlertingAddress As Address) 'Only TelCon1.8
    Public Event Reply(ByRef Method As String, ByRef Code As String)
    Public Event PropertyChange(ByRef iProperty As aocCallProperties, ByRef value As Object)
    Public Event SnapShot()
    Public Event Removed()
    Public Event RecordOnLine(ByRef iRecordOnLineMode As aocRecordOnLineStatus) 'Only TelCon1.8
    Public Event Releasing()
    Public Event Init() 'Only TelCon1.8

    Public Sub New()
        MyBase.New()
        ' Self-subscription: the WithEvents field must hold Me for the handset handlers at the end
        ' of the class to receive this object's own events.
        m_InstanceOnMe = Me
    End Sub

    ''' <summary>
    ''' Created on first use by GenerateDTMFDigits, only when the owning extension's IPAPI reports
    ''' IsEdnIP, initialised once with 0 and then reused for later digit strings on this call.
    ''' </summary>
    Private m_AbersWrapper As AbersWrapperLib.ComAbersWrapper

    'local variable to hold property value
    Private mvarAttachment As Attachment
    ''' <summary>
    ''' Created on first read, so Attachment is never Nothing to callers. Its Parent must be set to
    ''' the owning CallItems (whose own Attachment.Parent is the ExtensionItem) before commands or
    ''' notifications are processed, because the session lookup, the current-call bookkeeping and
    ''' the capability scan all go through it.
    ''' </summary>
    Public Property Attachment() As Attachment
        Get
            If mvarAttachment Is Nothing Then
                mvarAttachment = New Attachment
            End If
            Attachment = mvarAttachment
        End Get
        Set(ByVal value As Attachment)
            mvarAttachment = value
        End Set
    End Property

    ''' <summary>
    ''' Used as it stands by Answer, Reconnect and the takeCall requests issued inside OnCallChange;
    ''' most other commands overwrite it from the owning ExtensionItem before use, so a value set
    ''' through Session is replaced by the extension's session on the next such command.
    ''' </summary>
    Private WithEvents m_Session As XMLServices
    <ComVisible(False)> _
    Public Property Session() As XMLServices
        Get
            Return m_Session
        End Get
        Set(ByVal value As XMLServices)
            m_Session = value
        End Set
    End Property

    ''' <summary>
    ''' Changed through the State setter, through StateChange, and directly by the CallItem_*
    ''' helpers for OnHold, OnHoldForConsultation, ConsultationOnHold and Cleared, which bypass both
    ''' change checks.
    ''' </summary>
    Private mvarState As aocCallStates
    ''' <summary>
    ''' The public setter stores only when the value differs; on a change to callstateCleared it
    ''' raises Cleared before PropertyChange(PropState). It does not update PreviousState or the
    ''' current-call bookkeeping, unlike the transitions made inside OnCallChange.
    ''' </summary>
    Property State() As aocCallStates
        Get
            State = mvarState
        End Get
        Set(ByVal value As aocCallStates)
            If mvarState <> value Then
                mvarState = value
                If value = aocCallStates.callstateCleared Then
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                            TorviRen.Severity.Information, _
                            TorviRen.Category.Runtime, _
                            "Raise Event Cleared: " & CurrentAddress.ToString & " - Reason: " & Reason.ToString)
                    RaiseEvent Cleared(CurrentAddress, Reason)
                End If
                Dim iValue As Object

                ' Boxed into a local so the ByRef event argument refers to that copy: a handler
                ' that reassigns value changes iValue, not mvarState.
                iValue = mvarState

                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropState.ToString & " - State: " & mvarState.ToString)
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropState.ToString & " - State: " & iValue.ToString)

                RaiseEvent PropertyChange(aocCallProperties.PropState, iValue)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Silent counterpart of the State setter: stores the value and returns True only when it
    ''' differs, raising nothing. OnCallChange and CallItem_Released use the result to decide
    ''' whether to raise the specific transition event, and OnCallChange also calls it on the linked
    ''' instance, which Private allows within the same class.
    ''' </summary>
    Private Function StateChange(ByVal value As aocCallStates) As Boolean
        StateChange = False
        If mvarState <> value Then
            mvarState = value
            StateChange = True
        End If
    End Function

    ''' <summary>
    ''' Written only in OnCallChange, which copies State here before applying a notification's
    ''' state; it therefore holds the state before the most recent notification, even when that
    ''' notification left State unchanged (two active notifications in a row leave
    ''' CallStateConnected here).
    ''' </summary>
    Private mvarPreviousState As aocCallStates
    Public ReadOnly Property PreviousState() As aocCallStates
        Get
            PreviousState = mvarPreviousState
        End Get
    End Property

    ''' <summary>
    ''' Also written directly by OnCallState, OnCallChange and CallItem_Cleared without raising
    ''' PropertyChange.
    ''' </summary>
    Private mvarReason As aocCallReason
    Public ReadOnly Property Reason() As aocCallReason
        Get
            Reason = mvarReason
        End Get
    End Property

    ''' <summary>
    ''' Public write-only entry point that stores a reason and raises PropertyChange(PropReason)
    ''' only when the value changes; OnCallChange uses the silent ReasonChange instead and raises
    ''' the event itself at the end.
    ''' </summary>
    Public WriteOnly Property _Reason() As aocCallReason
        Set(ByVal value As aocCallReason)
            If mvarReason <> value Then
                mvarReason = value
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropReason.ToString & " - Reason: " & Reason.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropReason, Reason)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Silent setter returning True on change; OnCallChange keeps its first result in bReasonChange
    ''' to decide later whether PropertyChange(PropReason) is raised.
    ''' </summary>
    Private Function ReasonChange(ByVal value As aocCallReason) As Boolean
        ReasonChange = False
        If mvarReason <> value Then
            mvarReason = value
            ReasonChange = True
        End If
    End Function

    ''' <summary>
    ''' Published capability set: written by CapabilitiesChange, by _Capabilities, and directly by
    ''' OnCallChange for extended features and for a conferenced consultation leg.
    ''' </summary>
    Private m_Capabilities As aocCallCapabilities
    Public ReadOnly Property Capabilities() As aocCallCapabilities
        Get
            Capabilities = m_Capabilities
        End Get
    End Property

    ''' <summary>
    ''' Publishing setter: raises PropertyChange(PropCapabilities) with the new set when it differs.
    ''' OnCallChange, ExtendedFeaturesCapabilities and RestoreCallCapabilities call it on a linked
    ''' or the same instance to push capabilities to listeners at once, without touching
    ''' m_CapabilitiesOXO.
    ''' </summary>
    Public WriteOnly Property _Capabilities() As aocCallCapabilities
        Set(ByVal value As aocCallCapabilities)
            If m_Capabilities <> value Then
                m_Capabilities = value
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropCapabilities.ToString & " - Capabilities: " & m_Capabilities.ToString)
                Dim iValue As Object
                iValue = m_Capabilities
                RaiseEvent PropertyChange(aocCallProperties.PropCapabilities, iValue)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Last capability set translated from the service (mode 1 of CapabilitiesChange), before
    ''' ExtendedFeaturesCapabilities adjustments. Mode 2 rebuilds Capabilities from it, and
    ''' CallItem_Released copies it from the consultation leg when this instance takes that leg
    ''' over.
    ''' </summary>
    Private m_CapabilitiesOXO As aocCallCapabilities
    ''' <summary>
    ''' Returns True when m_Capabilities changed, leaving the PropertyChange event to the caller.
    ''' bCapabilitiesOXO selects the source: 0 stores value as given; 1 first records value in
    ''' m_CapabilitiesOXO and returns False at once if it equals the previous record; 2 ignores
    ''' value and derives the set from m_CapabilitiesOXO through ExtendedFeaturesCapabilities for
    ''' the current State.
    ''' </summary>
    Private Function CapabilitiesChange(ByVal value As aocCallCapabilities, Optional ByVal bCapabilitiesOXO As Integer = 0) As Boolean
        CapabilitiesChange = False
        If bCapabilitiesOXO = 1 Then
            ' In mode 1 an unchanged service set ends here with False even if m_Capabilities was
            ' since altered by extended features, so translated capabilities equal to the last
            ' ones do not overwrite those adjustments.
            If m_CapabilitiesOXO = value Then
                Exit Function
            Else
                m_CapabilitiesOXO = value
            End If
        ElseIf bCapabilitiesOXO = 2 Then
            ' Example: after a consultation ends and State becomes CallStateConnected, with
            ' ExtendedFeatures on and a recorded set of CallClear Or CallHold (2 + 4 = 6), the
            ' result is 6 Or CallConsultationCall (16) = 22.
            value = ExtendedFeaturesCapabilities(m_CapabilitiesOXO)
        End If
        If m_Capabilities <> value Then
            m_Capabilities = value
            CapabilitiesChange = True
        End If
    End Function
    ''' <summary>
    ''' Call reference sent to the service in takeCall, clearCall, deflectCall, conferenceCall and
    ''' transferCall requests; -1 until a caller assigns it. CallItem_Released replaces it with the
    ''' consultation leg's reference when this instance takes that leg over.
    ''' </summary>
    Private m_CallId As Integer = -1
    Public Property CallID() As Integer
        Get
            CallID = m_CallId
        End Get
        Set(ByVal value As Integer)
            m_CallId = value
        End Set
    End Property

    ''' <summary>
    ''' aocCallOrigin flags stored as Integer; changed silently by OriginChange from OnCallChange
    ''' until a connect sets m_bDisableOriginChange.
    ''' </summary>
    Private mvarOrigin As Integer
    Public ReadOnly Property Origin() As Integer
        Get
            Origin = mvarOrigin
        End Get
    End Property
    ''' <summary>
    ''' The getter converts mvarOrigin to the Address class's origin flags for the indexed
    ''' Address.Number(origin) assignments in OnCallChange: Internal and External carry over, and
    ''' OriginInbound is added whenever the outbound bit is clear. Example: mvarOrigin 3 (Internal
    ''' Or Outbound) gives the Address flags Internal Or Outbound; mvarOrigin 0 gives Address
    ''' OriginInbound alone.
    ''' </summary>
    Private Property _Origin() As Integer
        Get
            _Origin = 0
            ' With Option Strict Off, the Integer result of And is treated as True when non-zero.
            If mvarOrigin And aocCallOrigin.OriginInternal Then
                _Origin = _Origin Or ValtaZa.Address.aocAddressCallOrigin.OriginInternal
            End If
            If mvarOrigin And aocCallOrigin.OriginExternal Then
                _Origin = _Origin Or ValtaZa.Address.aocAddressCallOrigin.OriginExternal
            End If
            If (mvarOrigin And aocCallOrigin.OriginOutbound) = 0 Then
                _Origin = _Origin Or ValtaZa.Address.aocAddressCallOrigin.OriginInbound
            End If
            If mvarOrigin And aocCallOrigin.OriginOutbound Then
                _Origin = _Origin Or ValtaZa.Address.aocAddressCallOrigin.OriginOutbound
            End If
        End Get
        Set(ByVal value As Integer)
            ' The private setter raises PropertyChange(PropOrigin) on change; OnCallChange uses
            ' OriginChange instead and raises the event itself at the end.
            If mvarOrigin <> value Then
                mvarOrigin = value
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropOrigin.ToString & " - Origin: " & Origin.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropOrigin, Origin)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Silent setter returning True on change; the result becomes bOriginChange in OnCallChange.
    ''' </summary>
    Private Function OriginChange(ByVal value As Integer) As Boolean
        OriginChange = False
        If mvarOrigin <> value Then
            mvarOrigin = value
            OriginChange = True
        End If
    End Function
    ''' <summary>
    ''' True until OnCallChange has processed one notification without an exception. While True, the
    ''' first-notification sections fill the original caller, original called and alerting
    ''' addresses. CallItem_Released copies the consultation leg's value when this instance takes
    ''' that leg over.
    ''' </summary>
    Private m_bFirstChange As Boolean = True
    ''' <summary>
    ''' Set by CallItem_Connected and CallItem_ConsultationConnected; once True, origin codes in
    ''' later notifications are ignored, freezing Origin at its value when the call connected.
    ''' Nothing in this class sets it back to False.
    ''' </summary>
    Private m_bDisableOriginChange As Boolean = False

    ''' <summary>
    ''' Correlator text from the latest notification; CorrelatorChange's result decides whether
    ''' PropertyChange(PropCorrelator) is raised.
    ''' </summary>
    Private m_Correlator As String = ""
    Public ReadOnly Property Correlator() As String
        Get
            Correlator = m_Correlator
        End Get
    End Property
    Private Property _Correlator() As String
        Get
            _Correlator = m_Correlator
        End Get
        Set(ByVal value As String)
            If m_Correlator <> value Then
                m_Correlator = value
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropCorrelator.ToString & " - Correlator: " & Correlator)
                RaiseEvent PropertyChange(aocCallProperties.PropCorrelator, Correlator)
            End If
        End Set
    End Property
    Private Function CorrelatorChange(ByVal value As String) As Boolean
        CorrelatorChange = False
        If m_Correlator <> value Then
            m_Correlator = value
            CorrelatorChange = True
        End If
    End Function

    ''' <summary>
    ''' Keyed store for client-defined values, a Microsoft.VisualBasic.Collection; looking up a
    ''' missing key throws, which GetCustomProperty and SetCustomProperty treat as the not-found
    ''' case.
    ''' </summary>
    Private CustomProperties As New Collection
    ''' <summary>
    ''' Set by Dial just before makeCall. While True, OnCallChange treats init and dialing
    ''' notifications as the local make-call: it converts the reported numbers to
    ''' Address.NetworkNumber and stores CurrentAddress.Number without the origin index. Nothing in
    ''' this class resets it.
    ''' </summary>
    Private bIsMakeCall As Boolean = False

    ''' <summary>
    ''' Returns the stored value, or Nothing when the name is not present (logged as information);
    ''' any other failure is logged as an exception and also returns Nothing.
    ''' </summary>
    Public Function GetCustomProperty(ByRef Name As Object) As Object
        GetCustomProperty = Nothing

        Try
            GetCustomProperty = CustomProperties.Item(Name)
        Catch ex As ArgumentException
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "CallItem GetCustomProperty: " & Name & " doesn't exist.")
        Catch ex As IndexOutOfRangeException
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "CallItem GetCustomProperty: " & Name & " doesn't exist.")
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Exception occurred in GetCustomProperty: " & ex.ToString())
        End Try
    End Function

    ''' <summary>
    ''' Stores value under Name, returns True and raises CustomPropertyChange; an existing key is
    ''' detected by reading it first, a missing one by the exception from that read. Returns False
    ''' when some other exception occurs, for example a late-bound &lt;&gt; comparison under Option
    ''' Strict Off that cannot compare the stored and new values.
    ''' </summary>
    Public Function SetCustomProperty(ByRef Name As String, ByRef value As Object) As Boolean
        Dim iValue As Object
        Try
            Try
                iValue = CustomProperties.Item(Name)
                If CustomProperties.Item(Name) <> value Then
                    ' The Collection has no in-place replace, so the entry is removed and re-added
                    ' under the same key, which moves it to the end of the collection's order.
                    CustomProperties.Remove(Name)
                    CustomProperties.Add(value, Name)
                End If
                SetCustomProperty = True
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "CallItem Raise Event CustomPropertyChange: " & Name)
                RaiseEvent CustomPropertyChange(Name, value)
            Catch ex As ArgumentException
                ' Missing key: the read above threw, so this is the first store for Name.
                CustomProperties.Add(value, Name)
                SetCustomProperty = True
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "CallItem Raise Event CustomPropertyChange (New): " & Name.ToString & "=" & value)
                RaiseEvent CustomPropertyChange(Name, value)
            Catch ex As IndexOutOfRangeException
                CustomProperties.Add(value, Name)
                SetCustomProperty = True
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "CallItem Raise Event CustomPropertyChange (New): " & Name.ToString & "=" & value)
                RaiseEvent CustomPropertyChange(Name, value)
            Catch ex As Exception
                SetCustomProperty = False
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Exclamation, _
                        TorviRen.Category.Exception, _
                        "Exception occurred in SetCustomProperty: " & ex.ToString())
            End Try
        Finally
            iValue = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other commands, sends takeCall through the stored m_Session without re-reading it
    ''' from the ExtensionItem, without a login and without a session id. If m_Session is Nothing
    ''' the call throws and the catch path raises Cleared with ReasonUnavail and returns -1;
    ''' otherwise 0 is returned regardless of the returned status.
    ''' </summary>
    Public Function Answer() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Begin Function Answer - CallID: " & CallID.ToString)

        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Dim newRequest As TakeCallInvoke
        Try
            newRequest = New TakeCallInvoke
            newRequest.callRef = CallID
            RallarexStatus = m_Session.takeCall(newRequest)
            Result = 0
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                         TorviRen.Severity.Exclamation, _
                         TorviRen.Category.Exception, _
                         "Answer exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
            TorviRen.Severity.Exclamation, _
            TorviRen.Category.Exception, _
            "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Function Answer")

        Return Result
    End Function
    ''' <summary>
    ''' Pattern shared by most commands: the session is re-read from the owning ExtensionItem, a
    ''' login is done when it has no session id, then the request is sent. Result 0 means the
    ''' request went out; the returned RallarexStatus is not checked. With no session nothing is sent and
    ''' -1 is returned. Any exception, including a broken CallItems to ExtensionItem chain, raises
    ''' Cleared with ReasonUnavail and returns -1.
    ''' </summary>
    Public Function BlindTransfer(ByRef DialableAddress As String, Optional ByRef toVM As Boolean = False) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
        TorviRen.Severity.Information, _
        TorviRen.Category.Runtime, _
        "Begin Function BlindTransfer - CallID: " & CallID.ToString & "DialableAddress: " & DialableAddress & "ToVM: " & toVM.ToString)

        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Dim newRequest As New BlindTransferCurrentCall()
        Dim strNumber As String
        Dim TmpAdd As New Address
        Try
            ' The input is parsed as an Address: its DialableNumber is sent when non-empty,
            ' otherwise the raw text; with Option Strict Off a non-zero Length counts as True.
            ' toVM is passed through unchanged to the request.
            TmpAdd.Number = DialableAddress
            If TmpAdd.DialableNumber.Length Then
                strNumber = TmpAdd.DialableNumber
            Else
                strNumber = DialableAddress
            End If

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                newRequest.number = strNumber
                newRequest.toVM = toVM
                newRequest.sessionId = m_Session.SessionID
                RallarexStatus = m_Session.blindTransferCurrentCall(newRequest)
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Exclamation, _
               TorviRen.Category.Exception, _
               "BlindTransfer exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
            TorviRen.Severity.Exclamation, _
            TorviRen.Category.Exception, _
            "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
              TorviRen.Severity.Information, _
              TorviRen.Category.Runtime, _
              "Output Argument: Result: " & Convert.ToString(Result))
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Function BlindTransfer")


        Return Result
    End Function
    ''' <summary>
    ''' The callback request takes no arguments, so CallID is not sent; otherwise it follows the
    ''' shared session pattern, including the Cleared event on failure.
    ''' </summary>
    Public Function CallBack() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
      TorviRen.Severity.Information, _
      TorviRen.Category.Runtime, _
      "Begin Function CallBack - CallID: " & CallID.ToString)

        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Try
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.invokeCallBackDuringCall()
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Exclamation, _
               TorviRen.Category.Exception, _
               "CallBack exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
           TorviRen.Severity.Exclamation, _
           TorviRen.Category.Exception, _
           "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
              TorviRen.Severity.Information, _
              TorviRen.Category.Runtime, _
              "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Function CallBack")


        Return Result
    End Function
    ''' <summary>
    ''' Acts only while this call is CallStateConferenced, delegating to Conference with no
    ''' consultation reference, which sends conferenceCurrentCall; in any other state nothing is
    ''' sent and -1 is returned.
    ''' </summary>
    Public Function CancelConference() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Begin Function CancelConference - CallID: " & CallID.ToString)

        Dim Result As Integer = -1
        Try
            If mvarState = aocCallStates.CallStateConferenced Then
                Result = Conference()
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Exclamation, _
               TorviRen.Category.Exception, _
               "Cancel Conference exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
          TorviRen.Severity.Exclamation, _
          TorviRen.Category.Exception, _
          "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function CancelConference")

        Return Result
    End Function

    ''' <summary>
    ''' Ends the consultation leg by calling Clear on the linked consultation instance, so that
    ''' leg's own CallID and Attachment chain are used; ConsultationCall sets both up. Without a
    ''' link nothing is sent and -1 is returned. The link itself is not dropped here;
    ''' CallItem_Released and CallItem_ReOffering drop it.
    ''' </summary>
    Public Function CancelConsultation() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Begin Function CancelConsultation - CallID: " & CallID.ToString)

        Dim Result As Integer = -1

        Try
            If Not m_AssociatedConsultationCall Is Nothing Then
                Result = m_AssociatedConsultationCall.Clear()
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Cancel Consultation exception occured: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
           TorviRen.Severity.Exclamation, _
           TorviRen.Category.Exception, _
           "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function CancelConsultation")

        Return Result
    End Function
    ''' <summary>
    ''' Sends clearCall for CallID with the session id. This method does not change State;
    ''' CallItem_Released does that when a releasing or not-present notification is processed.
    ''' </summary>
    Public Function Clear() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "Begin Function Clear - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Dim newRequest As ClearCallInvoke
        Try
            newRequest = New ClearCallInvoke
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                newRequest.sessionId = m_Session.SessionID
                newRequest.callRef = CallID
                RallarexStatus = m_Session.clearCall(newRequest)
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
             TorviRen.Severity.Exclamation, _
             TorviRen.Category.Exception, _
             "Clear exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
            TorviRen.Severity.Exclamation, _
            TorviRen.Category.Exception, _
            "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function Clear")

        Return Result
    End Function
    ''' <summary>
    ''' CrefConsult selects the request: the default -1 sends conferenceCurrentCall with no call
    ''' references, any other value sends conferenceCall with this call as activeCall and
    ''' CrefConsult as heldCall. Example: CallID 17 and CrefConsult 23 give activeCall 17 and
    ''' heldCall 23.
    ''' </summary>
    Public Function Conference(Optional ByRef CrefConsult As Integer = -1) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Begin Function Conference - CallID: " & CallID.ToString() & "CrefConsult: " & CrefConsult.ToString)

        Dim Result As Integer = -1

        Dim RallarexStatus As RallarexStatus
        Dim newRequest As ConferenceCallInvoke

        Try
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                If CrefConsult <> -1 Then
                    newRequest = New ConferenceCallInvoke
                    newRequest.activeCall = CallID
                    newRequest.heldCall = CrefConsult
                    newRequest.sessionId = m_Session.SessionID
                    RallarexStatus = m_Session.conferenceCall(newRequest)
                Else
                    RallarexStatus = m_Session.conferenceCurrentCall()
                End If
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Conference exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
          TorviRen.Severity.Exclamation, _
          TorviRen.Category.Exception, _
          "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Function Conference")

        Return Result
    End Function
    ''' <summary>
    ''' DestinationAddress is reduced to its Address.DialableNumber when that is non-empty, as in
    ''' BlindTransfer, and deflectCall is sent for CallID with the session id.
    ''' </summary>
    Public Function Deflect(ByRef DestinationAddress As String) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "Begin Function Deflect - CallID: " & CallID.ToString() & "DestinationAddress: " & DestinationAddress)

        Dim Result As Integer = -1

        Dim RallarexStatus As RallarexStatus
        Dim newRequest As DeflectCall
        Dim TmpAdd As Address
        Dim strNumber As String
        Try
            TmpAdd = New Address
            TmpAdd.Number = DestinationAddress
            If TmpAdd.DialableNumber.Length Then
                strNumber = TmpAdd.DialableNumber
            Else
                strNumber = DestinationAddress
            End If

            newRequest = New DeflectCall
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                newRequest.callRef = CallID
                newRequest.number = strNumber
                newRequest.sessionId = m_Session.SessionID
                RallarexStatus = m_Session.deflectCall(newRequest)
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Deflect exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function Deflect")

        Return Result
    End Function
    ''' <summary>
    ''' Unlike the other commands, Login is called on every Dial, not only when SessionID is empty,
    ''' and the result is the returned status code rather than a fixed 0.
    ''' OriginalCalledAddress.Number is set from the input before anything is sent, so it keeps the
    ''' dialled text even when the request fails.
    ''' </summary>
    Public Function Dial(ByRef DialableAddress As String) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Begin Function Dial - CallID: " & CallID.ToString & " DialableAddress: " & DialableAddress)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Dim myNewRequest As MakeCallInvoke
        Dim strNumber As String
        Try
            myNewRequest = New MakeCallInvoke

            OriginalCalledAddress.Number = DialableAddress
            If OriginalCalledAddress.DialableNumber.Length Then
                strNumber = OriginalCalledAddress.DialableNumber
            Else
                strNumber = DialableAddress
            End If
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                m_Session.Login()

                myNewRequest.callee = strNumber
                myNewRequest.mode = CallMode.normal
                myNewRequest.sessionId = m_Session.SessionID

                ' Set before the request so that notifications processed after this point take the
                ' make-call branch in OnCallChange.
                bIsMakeCall = True
                RallarexStatus = m_Session.makeCall(myNewRequest)

                ' A missing status counts as -1; any non-zero result raises Cleared with
                ' ReasonUnavail but leaves State unchanged. ConsultationCall checks this result to
                ' decide whether to keep its consultation link.
                If Not RallarexStatus Is Nothing Then
                    Result = RallarexStatus.code
                Else
                    Result = -1
                End If

                If Result <> 0 Then
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                            TorviRen.Severity.Exclamation, _
                            TorviRen.Category.Exception, _
                            "Dial refused by makecall() RallarexStatus.code: " & Result.ToString)
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                            TorviRen.Severity.Information, _
                            TorviRen.Category.Runtime, _
                            "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
                    RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
                End If
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Exclamation, _
                    TorviRen.Category.Exception, _
                    "Dial exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function Dial")

        Return Result
    End Function
    Public Function DialVM(ByRef VMNumber As String, ByRef ExtNumber As String, ByRef Pwd As String) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "Begin Function DialVM - CallID: " & CallID.ToString & "VMNumber: " & VMNumber & "ExtNumber: " & ExtNumber & "Pwd: ****")
        Dim Result As Integer = -1

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
              TorviRen.Severity.Information, _
              TorviRen.Category.Runtime, _
              "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function DialVM")
    End Function
    Public Function DialDigits(ByRef DialableDigits As String) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
      TorviRen.Severity.Information, _
      TorviRen.Category.Runtime, _
      "Begin Function DialDigits - CallID: " & CallID.ToString & "DialableDigits: " & DialableDigits)

        Dim Result As Integer = -1

        On Error Resume Next

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function DialVM")
    End Function
    ''' <summary>
    ''' Sends the digits through the session with sendDTMF, then, when the owning extension's IPAPI
    ''' reports IsEdnIP, also plays them one by one through m_AbersWrapper.SendDigit. Result becomes
    ''' 0 when the session request went out or at least one digit was passed to the wrapper.
    ''' </summary>
    Public Function GenerateDTMFDigits(ByRef DTMFDigits As String) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "Begin Function GenerateDTMFDigits - CallID: " & CallID.ToString & "DTMFDigits: " & DTMFDigits)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Dim iMyDTMF As SendDTMF

        Try
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If

                iMyDTMF = New SendDTMF
                iMyDTMF.number = DTMFDigits
                iMyDTMF.sessionId = m_Session.SessionID
                RallarexStatus = m_Session.sendDTMF(iMyDTMF)
                Result = 0
            End If
            ' Re-reads the chain separately from the session lookup: a Nothing parent skips the
            ' local path, while a parent of the wrong type makes CType throw into the catch, which
            ' raises Cleared.
            Dim CallItems As CallItems = CType(Attachment.Parent, CallItems)
            If CallItems IsNot Nothing Then
                Dim iExtensionItem As ExtensionItem = CType(CallItems.Attachment.Parent, ExtensionItem)
                If iExtensionItem IsNot Nothing AndAlso iExtensionItem.IPAPI.IsEdnIP Then
                    If m_AbersWrapper Is Nothing Then
                        m_AbersWrapper = New AbersWrapperLib.ComAbersWrapperClass
                        If m_AbersWrapper IsNot Nothing Then
                            m_AbersWrapper.Initialize(0)
                        End If
                    End If
                    If m_AbersWrapper IsNot Nothing Then
                        Dim iInt As Integer
                        Dim iSend As Integer
                        Dim char_dtmf As Char
                        ' Digit codes: ASCII 0 to 9 become 0 to 9 (character code minus 48), the
                        ' star key 10, the hash key 11, and A to D in either case 12 to 15.
                        ' Example: 12*a sends 1, 2, 10 and 12; other characters are logged and
                        ' skipped.
                        For iInt = 0 To DTMFDigits.Length - 1
                            iSend = -1
                            char_dtmf = DTMFDigits.Chars(iInt)
                            If Char.IsDigit(char_dtmf) Then
                                iSend = Convert.ToInt32(char_dtmf) - 48
                            ElseIf char_dtmf = "*"c Then
                                iSend = 10
                            ElseIf char_dtmf = "#"c Then
                                iSend = 11
                            ElseIf Char.ToUpper(char_dtmf) = "A"c Then
                                iSend = 12
                            ElseIf Char.ToUpper(char_dtmf) = "B"c Then
                                iSend = 13
                            ElseIf Char.ToUpper(char_dtmf) = "C"c Then
                                iSend = 14
                            ElseIf Char.ToUpper(char_dtmf) = "D"c Then
                                iSend = 15
                            End If

                            If iSend <> -1 Then
                                m_AbersWrapper.SendDigit(Convert.ToUInt32(iSend))
                                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                                        TorviRen.Severity.Information, _
                                        TorviRen.Category.Runtime, _
                                        "SendDigit(" & iSend.ToString & ") to Abers")
                                Result = 0
                            Else
                                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                                        TorviRen.Severity.Exclamation, _
                                        TorviRen.Category.Runtime, _
                                        "Character " & char_dtmf.ToString & "not allowed for SendDigit() to Abers")
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "GenerateDTMFDigits exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
            TorviRen.Severity.Exclamation, _
            TorviRen.Category.Exception, _
            "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function GenerateDTMFDigits")

        Return Result
    End Function
    ''' <summary>
    ''' Sends holdCurrentCall, which carries no call reference, so CallID is not sent. Failures are
    ''' only logged: unlike Clear or Dial, no Cleared event is raised. State changes to OnHold when
    ''' the held notification is processed in OnCallChange.
    ''' </summary>
    Public Function Hold() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
      TorviRen.Severity.Information, _
      TorviRen.Category.Runtime, _
      "Begin Function Hold - CallID: " & CallID.ToString)

        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus

        Try
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.holdCurrentCall()
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                  TorviRen.Severity.Exclamation, _
                  TorviRen.Category.Exception, _
                  "Hold exception occur: " & ex.ToString)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
 TorviRen.Severity.Information, _
 TorviRen.Category.Runtime, _
 "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "End Function Hold")


        Return Result
    End Function
    ''' <summary>
    ''' Sends invokeIntrudeDuringCall, which takes no arguments; failures raise Cleared with
    ''' ReasonUnavail like the other session commands.
    ''' </summary>
    Public Function Intrude() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "Begin Function Intrude - CallID: " & CallID.ToString)

        Dim Result As Integer = -1

        Dim RallarexStatus As RallarexStatus
        Try
            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.invokeIntrudeDuringCall()
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Intrude exception occur: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
        TorviRen.Severity.Exclamation, _
        TorviRen.Category.Exception, _
        "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                         TorviRen.Severity.Information, _
                         TorviRen.Category.Runtime, _
                         "End Function Intrude")
        Return Result
    End Function
    Public Function Park() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
      TorviRen.Severity.Information, _
      TorviRen.Category.Runtime, _
      "Begin Function Park - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
      TorviRen.Severity.Information, _
      TorviRen.Category.Runtime, _
      "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function Park")
    End Function
    ''' <summary>
    ''' First drops a consultation link whose leg never got past CallStateInit, so OnCallChange
    ''' treats this call as unlinked again. Then, only if Capabilities contains CallReconnect, sends
    ''' takeCall for CallID through the stored m_Session without refresh, login or session id. There
    ''' is no Try here, so an exception from takeCall reaches the caller.
    ''' </summary>
    Public Function Reconnect() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
            TorviRen.Severity.Information, _
            TorviRen.Category.Runtime, _
            "Begin Function Reconnect - CallID: " & CallID.ToString)
        Dim Result As Integer = -1

        Dim RallarexStatus As RallarexStatus
        Dim newRequest As New TakeCallInvoke

        If Not m_AssociatedConsultationCall Is Nothing AndAlso _
           m_AssociatedConsultationCall.State = aocCallStates.CallStateInit Then
            m_AssociatedConsultationCall = Nothing
        End If

        ' Example: with Capabilities 14 (CallClear, CallHold, CallReconnect) the request is sent;
        ' with 7 (CallAnswer, CallClear, CallHold) nothing is sent and -1 is returned.
        If m_Capabilities And aocCallCapabilities.CallReconnect Then
            newRequest.callRef = CallID
            RallarexStatus = m_Session.takeCall(newRequest)
            Result = 0
        End If
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "End Function Reconnect")
        Return Result

    End Function
    ''' <summary>
    ''' StartRecord through CancelRecord share one shape: each sends a session request without call
    ''' reference, returns 0 once it is sent, and only logs failures without raising Cleared.
    ''' </summary>
    Public Function StartRecord() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
    TorviRen.Severity.Information, _
    TorviRen.Category.Runtime, _
    "Begin Function StartRecord - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.startRecord()
                Result = 0

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "StartRecord exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
  TorviRen.Severity.Information, _
  TorviRen.Category.Runtime, _
  "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function StartRecord")

        Return Result
    End Function
    Public Function StopRecord() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
    TorviRen.Severity.Information, _
    TorviRen.Category.Runtime, _
    "Begin Function StopRecord - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.stopRecord()
                Result = 0

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "StopRecord exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
  TorviRen.Severity.Information, _
  TorviRen.Category.Runtime, _
  "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function StopRecord")

        Return Result
    End Function

    Public Function PauseRecord() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
    TorviRen.Severity.Information, _
    TorviRen.Category.Runtime, _
    "Begin Function PauseRecord - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.pauseRecord()
                Result = 0

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "pauseRecord exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
  TorviRen.Severity.Information, _
  TorviRen.Category.Runtime, _
  "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function PauseRecord")

        Return Result
    End Function

    Public Function ContinueRecord() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
    TorviRen.Severity.Information, _
    TorviRen.Category.Runtime, _
    "Begin Function ContinueRecord - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.continueRecord()
                Result = 0

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "ContinueRecord exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
  TorviRen.Severity.Information, _
  TorviRen.Category.Runtime, _
  "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function ContinueRecord")

        Return Result
    End Function

    Public Function CancelRecord() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
    TorviRen.Severity.Information, _
    TorviRen.Category.Runtime, _
    "Begin Function CancelRecord - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim RallarexStatus As RallarexStatus
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                RallarexStatus = m_Session.cancelRecord()
                Result = 0

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "CancelRecord exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
  TorviRen.Severity.Information, _
  TorviRen.Category.Runtime, _
  "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function CancelRecord")

        Return Result
    End Function


    ''' <summary>
    ''' Returns the session's record state converted from Integer, or -1 converted the same way when
    ''' there is no session or the request fails; the implicit conversion relies on Option Strict
    ''' Off.
    ''' </summary>
    Private Function getRecordState() As RecordState

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "Begin Function getRecordState - CallID: " & CallID.ToString)
        Dim Result As Integer = -1
        Dim myResult As RecordStateResult
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                myResult = m_Session.getRecordState()
                Result = myResult.state

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "getRecordState exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
  TorviRen.Severity.Information, _
  TorviRen.Category.Runtime, _
  "Output Argument: RecordState: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "End Function getRecordState")

        Return Result
    End Function
    ''' <summary>
    ''' Returns Nothing when there is no session or the request fails, so callers must check for
    ''' Nothing before reading the flags.
    ''' </summary>
    Private Function getCallRecordCapabilities() As RallarexCallRecordCapabilities

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Information, _
         TorviRen.Category.Runtime, _
         "Begin Function getCallRecordCapabilities - CallID: " & CallID.ToString)
        Dim CallRecordCapabilities As RallarexCallRecordCapabilities = Nothing
        Try

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session
            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                CallRecordCapabilities = m_Session.getCallRecordCapabilities()
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
         TorviRen.Severity.Exclamation, _
         TorviRen.Category.Exception, _
         "getCallRecordCapabilities exception occur: " & ex.ToString)
        End Try
        If CallRecordCapabilities IsNot Nothing Then
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
             TorviRen.Severity.Information, _
             TorviRen.Category.Runtime, _
             "Output Argument: CallRecordCapabilities: " & _
                    " startRecord: " & CallRecordCapabilities.startRecord.ToString & _
                    " stopRecord: " & CallRecordCapabilities.stopRecord.ToString & _
                    " pauseRecord: " & CallRecordCapabilities.pauseRecord.ToString & _
                    " continueRecord: " & CallRecordCapabilities.continueRecord.ToString & _
                    " getRecordState: " & CallRecordCapabilities.getRecordState.ToString)
        End If
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
          TorviRen.Severity.Information, _
          TorviRen.Category.Runtime, _
          "End Function getCallRecordCapabilities")
        Return CallRecordCapabilities
    End Function

    ''' <summary>
    ''' Toggles between the two legs of a consultation with takeCall. When this instance is in
    ''' CallStateConsultationConnected the request names its own CallID, otherwise the linked leg's
    ''' CallID. Example: while the leg is connected, OnCallChange has moved this original call to
    ''' CallStateConsultationConnected too, so takeCall names the original call. Without a link
    ''' nothing is sent and -1 is returned; failures are only logged.
    ''' </summary>
    Public Function SwapHold() As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
       TorviRen.Severity.Information, _
       TorviRen.Category.Runtime, _
       "Begin Function SwapHold - CallID: " & CallID.ToString)
        Dim Result As Integer = -1

        Dim RallarexStatus As RallarexStatus
        Dim newRequest As TakeCallInvoke
        Try
            If Not m_AssociatedConsultationCall Is Nothing Then
                newRequest = New TakeCallInvoke
                If State = aocCallStates.CallStateConsultationConnected Then
                    newRequest.callRef = CallID
                Else
                    newRequest.callRef = m_AssociatedConsultationCall.CallID
                End If
                m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session
                If Not IsNothing(m_Session) Then
                    If m_Session.SessionID.Length = 0 Then
                        m_Session.Login()
                    End If
                    RallarexStatus = m_Session.takeCall(newRequest)
                    Result = 0
                End If

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "SwapHold exception occur: " & ex.ToString)

        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Function SwapHold")

        Return Result
    End Function
    ''' <summary>
    ''' Set on the original call to the consultation leg it started; ConsultationCall sets it before
    ''' dialling, and CallItem_Released, CallItem_ReOffering and Reconnect clear it.
    ''' </summary>
    <ComVisible(False)> _
    Public Property AssociatedConsultationCall() As CallItem
        Get
            AssociatedConsultationCall = m_AssociatedConsultationCall
        End Get
        Set(ByVal vAssociatedConsultationCall As CallItem)
            m_AssociatedConsultationCall = vAssociatedConsultationCall
        End Set
    End Property
    ''' <summary>
    ''' Set on a consultation leg to the original call; OnCallChange uses its presence to recognise
    ''' this instance as the consultation leg and to mirror transitions onto the original.
    ''' </summary>
    <ComVisible(False)> _
    Public Property AssociatedReferenceCall() As CallItem
        Get
            AssociatedReferenceCall = m_AssociatedReferenceCall
        End Get
        Set(ByVal vAssociatedReferenceCall As CallItem)
            m_AssociatedReferenceCall = vAssociatedReferenceCall
        End Set
    End Property

    ''' <summary>
    ''' Two-way link: an original call points at its leg here, and the leg points back through
    ''' m_AssociatedReferenceCall; the code tells the two roles apart by which of the fields is set.
    ''' </summary>
    Private m_AssociatedConsultationCall As CallItem
    Private m_AssociatedReferenceCall As CallItem
    ''' <summary>
    ''' Creates the consultation leg as a new CallItem sharing the session, ExtensionEntryID and
    ''' parent CallItems of this call, then dials it. Nothing happens and -1 is returned if a
    ''' consultation link already exists, if Attachment has never been read or has no parent, or if
    ''' DialableAddress is empty. This method does not add the new instance to the CallItems
    ''' collection; only its Attachment.Parent points there.
    ''' </summary>
    Public Function ConsultationCall(ByVal DialableAddress As String) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
           TorviRen.Severity.Information, _
           TorviRen.Category.Runtime, _
           "Begin Function ConsultationCall - CallID: " & CallID.ToString() & "DialableAddress: " & DialableAddress)
        Dim CallItems As CallItems
        Dim bMakeCall As Boolean
        Dim Result As Integer = -1
        bMakeCall = False
        Try
            If m_AssociatedConsultationCall Is Nothing Then
                bMakeCall = True
            End If

            If bMakeCall And Not mvarAttachment Is Nothing Then
                If Not mvarAttachment.Parent Is Nothing Then
                    If DialableAddress.Length Then
                        CallItems = CType(mvarAttachment.Parent, CallItems)
                        Dim iCallItem As New CallItem
                        iCallItem.Session() = CType(CallItems.Attachment.Parent, ExtensionItem).session
                        iCallItem.ExtensionEntryID = mvarExtensionEntryID
                        iCallItem.Attachment().Parent = CallItems  'Pour indiquer au Dial quel callitems est reponsable
                        ' Linked both ways before dialling, as the leg's first events can come
                        ' before Dial returns. The link is dropped again if Dial does not return 0.
                        m_AssociatedConsultationCall = iCallItem
                        iCallItem.AssociatedReferenceCall = Me
                        Result = iCallItem.Dial(DialableAddress)
                        If Result <> 0 Then
                            m_AssociatedConsultationCall = Nothing
                        End If
                        If Not m_AssociatedConsultationCall Is Nothing Then
                            ' ConsultationAddress receives the raw input as DialableNumber only
                            ' when Dial returned 0 and the link was kept.
                            ConsultationAddress.DialableNumber = DialableAddress
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Exclamation, _
                    TorviRen.Category.Exception, _
                    "ConsultationCall exception occur: " & ex.ToString)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                 TorviRen.Severity.Information, _
                 TorviRen.Category.Runtime, _
                 "End Function ConsultationCall")
        Return Result


    End Function
    ''' <summary>
    ''' Chooses among three requests. With CrefConsult given, transferCall pairs it with CallID by
    ''' this call's state: Connected makes CallID the active call, OnHold makes it the held one, and
    ''' any other state sends 0 for both. Without it but with a consultation link, the leg is active
    ''' while this call is in consultation connected or alerting state, otherwise this call is.
    ''' Otherwise transferCurrentCall is sent, the only branch that uses toVM.
    ''' </summary>
    Public Function Transfer(Optional ByVal toVM As Boolean = False, Optional ByRef CrefConsult As Integer = -1) As Integer
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
    TorviRen.Severity.Information, _
    TorviRen.Category.Runtime, _
    "Begin Function Transfer - CallID: " & CallID.ToString & "toVM: " & toVM.ToString & "CrefConsult: " & CrefConsult.ToString)

        Dim Result As Integer = -1

        Dim RallarexStatus As RallarexStatus
        Dim myNewTransfer As TransferCallInvoke

        Try

            myNewTransfer = New TransferCallInvoke

            m_Session = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem).session

            If Not IsNothing(m_Session) Then
                If m_Session.SessionID.Length = 0 Then
                    m_Session.Login()
                End If
                myNewTransfer.activeCall = 0
                myNewTransfer.heldCall = 0

                If CrefConsult <> -1 Then


                    ' Example: CallID 17, CrefConsult 42 and State CallStateConnected give
                    ' activeCall 17 and heldCall 42; the same call in CallStateOnHold gives
                    ' activeCall 42 and heldCall 17.
                    If mvarState = aocCallStates.CallStateConnected Then
                        myNewTransfer.activeCall = CallID
                        myNewTransfer.heldCall = CrefConsult
                    ElseIf mvarState = aocCallStates.CallStateOnHold Then
                        myNewTransfer.activeCall = CrefConsult
                        myNewTransfer.heldCall = CallID
                    End If

                    myNewTransfer.sessionId = m_Session.SessionID
                    RallarexStatus = m_Session.transferCall(myNewTransfer)
                ElseIf Not AssociatedConsultationCall Is Nothing Then
                    If State = aocCallStates.CallStateConsultationConnected Or State = aocCallStates.CallStateConsultationAlerting Then
                        myNewTransfer.activeCall = AssociatedConsultationCall.CallID
                        myNewTransfer.heldCall = CallID
                    Else
                        myNewTransfer.activeCall = CallID
                        myNewTransfer.heldCall = AssociatedConsultationCall.CallID
                    End If
                    myNewTransfer.sessionId = m_Session.SessionID
                    RallarexStatus = m_Session.transferCall(myNewTransfer)
                Else
                    RallarexStatus = m_Session.transferCurrentCall(toVM)

                End If
                Result = 0
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Dial exception occur: " & ex.ToString)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Output Argument: Result: " & Result.ToString)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Function Transfer")


        Return Result
    End Function
    ''' <summary>
    ''' Non-null notifications are only logged. A Nothing notification is handled as the end of this
    ''' call, with PreviousState selecting how it is released and which reason the Cleared event
    ''' carries.
    ''' </summary>
    <ComVisible(False)> _
    Public Sub OnCallState(ByVal callState As [Call])


        If Not callState Is Nothing Then
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                                  TorviRen.Severity.Information, _
                                  TorviRen.Category.Runtime, _
                                  "Begin Sub OnCallState - CallID: " & CallID.ToString & " Name: " & callState.name & " Number: " & callState.number)
        Else
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                           TorviRen.Severity.Information, _
                           TorviRen.Category.Runtime, _
                         "Begin Sub OnCallState - CallID: " & CallID.ToString & " CallState: " & "NULL")
        End If

        Try
            If callState Is Nothing Then

                'Déclenché uniquement si la reconnect sert à lire un CONSULTATION_AND_CALL déjà établi
                'Il y a donc à déterminer la case à prendre
                'On considère que c'est celle qui n'est pas en HOLD
                '-------------------------
                'Remarque préalable:
                'Le code ci-dessous n'est pas très évolutible (if then elseif ..etc)
                'mais il est le plus simple par rapport au comportement des OXO qui
                'n'ont pas tout le temps le même comportement.

                Select Case mvarPreviousState
                    ' A consultation leg (alerting or on hold) hands the release to its original
                    ' call with bConsultCleared True, so the original's state and consultation
                    ' events are updated instead of its own; without an original it releases
                    ' itself.
                    Case aocCallStates.CallStateConsultationAlerting
                        If m_AssociatedReferenceCall Is Nothing Then
                            CallItem_Released()
                        Else
                            m_AssociatedReferenceCall.CallItem_Released(True)
                        End If

                    Case aocCallStates.CallStateConsultationOnHold
                        If m_AssociatedReferenceCall Is Nothing Then
                            CallItem_Released()
                        Else
                            m_AssociatedReferenceCall.CallItem_Released(True)
                        End If

                    ' Calls that never connected get ReasonNormal Or ReasonNoAnswer (1 + 64 = 65),
                    ' written directly to mvarReason so no PropertyChange(PropReason) is raised
                    ' before the Cleared event carries it.
                    Case aocCallStates.CallStateAlerting, aocCallStates.CallStateInit
                        mvarReason = aocCallReason.ReasonNormal Or aocCallReason.ReasonNoAnswer
                        CallItem_Released()

                    Case aocCallStates.CallStateOffering
                        mvarReason = aocCallReason.ReasonNormal Or aocCallReason.ReasonNoAnswer
                        CallItem_Released()

                    ' A held call ends with ReasonNormal (1).
                    Case aocCallStates.CallStateOnHold
                        mvarReason = aocCallReason.ReasonNormal
                        CallItem_Released()

                    ' A conferenced leg notifies its original call with ConsultationCleared, then
                    ' clears itself with ReasonUnknown through CallItem_Cleared, bypassing the
                    ' State checks of CallItem_Released.
                    Case aocCallStates.CallStateConferenced
                        If Not m_AssociatedReferenceCall Is Nothing Then
                            m_AssociatedReferenceCall.CallItem_ConsultationCleared()
                        End If
                        CallItem_Cleared(CurrentAddress.CanonicalNumber, aocCallReason.ReasonUnknown)


                    ' Any other previous state, including CallStateConnected, ends with
                    ' ReasonNormal.
                    Case Else

                        mvarReason = aocCallReason.ReasonNormal

                        CallItem_Released()

                End Select

            End If

        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Exclamation, _
                    TorviRen.Category.Exception, _
                    "OnCallState exception occur: " & ex.ToString)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "End Sub OnCallState")


    End Sub
    ''' <summary>
    ''' Main notification handler. It updates origin, addresses, reason and correlator silently,
    ''' applies the reported state and fires one specific transition event, raises PropertyChange
    ''' for whatever changed and was not already covered by that transition, and finally releases
    ''' the call when the notification says it is no longer present. An exception part-way leaves
    ''' the remaining steps undone, including clearing m_bFirstChange.
    ''' </summary>
    <ComVisible(False)> _
    Public Sub OnCallChange(ByVal callChange As callChangedEvent)

        ' Change flags collected through the method; a successful state transition resets most of
        ' them so that the later PropertyChange events are not raised for data already delivered
        ' with the transition event.
        Dim bAddressChange As Boolean
        Dim bConnecting As Boolean
        Dim bOriginalCallerAddressChange As Boolean
        Dim bOriginalCalledAddressChange As Boolean
        Dim bAlertingAddressChange As Boolean
        Dim bCurrentAddressChange As Boolean
        Dim bOriginChange As Boolean
        Dim bCapabilitiesChange As Boolean
        Dim bReasonChange As Boolean
        Dim bStateChange As Boolean
        Dim iPreviousState As aocCallStates

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "Begin Sub OnCallChange - CallID: " & CallID.ToString)

        ' A COMException anywhere in this block is logged, as are other exceptions. Neither reaches
        ' the caller.
        Try
            ' Overwrites the notification's change flags with &HFFF (4095), which contains every
            ' bit tested below (1, 4, 16 and 1024), so each section runs on every notification as
            ' if everything had changed.
            callChange.changeFlag = &HFFF& ' pour chaque évènement téléphonique (à voir si c'est juste)
            ' Or-ed into itself, so m_bAcdCalling becomes True the first time
            ' m_AcdCall.SetFromBase returns a true value and then stays True for the life of the
            ' call; SetFromBase is called again with the same data near the end, and that second
            ' result decides the PropAcdInfo event.
            m_bAcdCalling = (m_bAcdCalling Or CBool(m_AcdCall.SetFromBase(callChange.acdCalling)))
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                  TorviRen.Severity.Information, _
                  TorviRen.Category.Runtime, _
                  "callChange.origin=" & callChange.origin.ToString)
            ' Origin codes 5, 6, 9 and 10 map to Internal, External, Internal Or Outbound (3) and
            ' External Or Outbound (5); other codes leave Origin unchanged.
            If Not m_bDisableOriginChange Then
                Select Case callChange.origin
                    Case 5
                        bOriginChange = OriginChange(aocCallOrigin.OriginInternal)
                    Case 6
                        bOriginChange = OriginChange(aocCallOrigin.OriginExternal)
                    Case 9
                        bOriginChange = OriginChange(aocCallOrigin.OriginInternal Or aocCallOrigin.OriginOutbound)
                    Case 10
                        bOriginChange = OriginChange(aocCallOrigin.OriginExternal Or aocCallOrigin.OriginOutbound)
                End Select
            End If
            ' For the local make-call, the reported remote and initially called numbers are
            ' replaced by Address.NetworkNumber when that form is non-empty; Empty resets the
            ' scratch Address between the two conversions.
            If bIsMakeCall And (callChange.state = CallState.init Or callChange.state = CallState.dialing) Then
                Dim AddMakecallInit As New Address
                AddMakecallInit.Empty()
                AddMakecallInit.Number = callChange.number
                If AddMakecallInit.NetworkNumber.Length Then
                    callChange.number = AddMakecallInit.NetworkNumber
                End If

                AddMakecallInit.Empty()
                AddMakecallInit.Number = callChange.initialCalledNumber
                If AddMakecallInit.NetworkNumber.Length Then
                    callChange.initialCalledNumber = AddMakecallInit.NetworkNumber
                End If

            End If
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "callChange.number=" & callChange.number & "callChange.name=" & callChange.name)
            ' First incoming or waiting notification: the original caller is the reported remote
            ' party, or the ACD calling number with an empty name when the call came through ACD.
            If (callChange.state = CallState.ringingIncoming Or callChange.state = CallState.waiting) And m_bFirstChange Then

                Dim strNumber As String
                Dim strName As String
                If m_bAcdCalling Then
                    strNumber = AcdCallInfo.Calling
                    strName = ""
                Else
                    strNumber = callChange.number
                    strName = callChange.name
                End If
                If OriginalCallerAddress.Name <> strName Or OriginalCallerAddress.Number <> strNumber Then
                    OriginalCallerAddress.NameAndFirstName = strName
                    OriginalCallerAddress.Name = strName
                    ' Number is set through its origin-indexed form with the flags from _Origin;
                    ' the Address class decides how those flags affect the stored number.
                    OriginalCallerAddress.Number(_Origin) = strNumber
                    bOriginalCallerAddressChange = True
                End If
            End If
            ' First outgoing notification (init, dialing or ringing out): the original caller is
            ' this extension's own address with an empty name.
            If (callChange.state = CallState.init Or callChange.state = CallState.dialing Or callChange.state = CallState.ringingOutgoing) And m_bFirstChange Then
                Dim strNumber As String
                Dim strName As String
                Dim iExtension As ExtensionItem

                iExtension = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem)

                strNumber = iExtension.Address
                strName = ""
                If OriginalCallerAddress.Name <> strName Or OriginalCallerAddress.Number <> strNumber Then
                    OriginalCallerAddress.NameAndFirstName = strName
                    OriginalCallerAddress.Name = strName
                    OriginalCallerAddress.Number(_Origin) = strNumber
                    bOriginalCallerAddressChange = True
                End If
                iExtension = Nothing
            End If
            '------
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                        "callChange.initialCalledNumber=" & callChange.initialCalledNumber)
            ' The original called address is filled once: only while its Number is still empty,
            ' and its Name only in that same case. For ACD calls the source depends on
            ' ACDDisplayTelesecMode, which reads a setting each time: group number with no name
            ' when it returns True, otherwise the ACD Id and group name.
            If (callChange.changeFlag And 16) Or _
               m_bFirstChange Then
                Dim strNumber As String
                Dim strName As String

                If m_bAcdCalling Then
                    If ACDDisplayTelesecMode() Then
                        strNumber = AcdCallInfo.GroupNumber
                        strName = ""
                    Else
                        strNumber = AcdCallInfo.Id
                        strName = AcdCallInfo.GroupName
                    End If
                Else
                    strNumber = callChange.initialCalledNumber
                    strName = callChange.initialCalledName
                End If

                ' If both the stored and the new number are empty nothing is flagged, so an empty
                ' initialCalledNumber leaves the field open for the outgoing fallback below.
                If OriginalCalledAddress.Number.Length = 0 Then
                    If OriginalCalledAddress.Number <> strNumber Then
                        OriginalCalledAddress.Number(_Origin) = strNumber
                        bOriginalCalledAddressChange = True
                    End If
                    If OriginalCalledAddress.Name.Length = 0 Then
                        If OriginalCalledAddress.Name <> strName Then
                            OriginalCalledAddress.NameAndFirstName = strName
                            OriginalCalledAddress.Name = strName
                            bOriginalCalledAddressChange = True
                        End If
                    End If
                End If
            End If
            ' Runs after the block above, so on an outgoing call it fills the original called
            ' address from the reported remote number only when initialCalledNumber was empty.
            If (callChange.state = CallState.init Or callChange.state = CallState.dialing Or callChange.state = CallState.ringingOutgoing) And m_bFirstChange Then

                If OriginalCalledAddress.Number.Length = 0 Then
                    If OriginalCalledAddress.Number <> callChange.number Then
                        OriginalCalledAddress.Number(_Origin) = callChange.number
                        bOriginalCalledAddressChange = True
                    End If
                    If OriginalCalledAddress.Name.Length = 0 Then
                        If OriginalCalledAddress.Name <> callChange.name Then
                            OriginalCalledAddress.NameAndFirstName = callChange.name
                            OriginalCalledAddress.Name = callChange.name
                            bOriginalCalledAddressChange = True
                        End If
                    End If
                End If
            End If
            '------
            If (callChange.state = CallState.ringingOutgoing) _
              And ((callChange.changeFlag And 1) Or _
                  (callChange.changeFlag And 1)) Then
                ' Ringing out: the alerting address follows the reported remote party; the flag
                ' test above always passes because changeFlag was forced to 4095.
                If AlertingAddress.Name <> callChange.name Or _
                    AlertingAddress.Number <> callChange.number Then
                    AlertingAddress.NameAndFirstName = callChange.name
                    AlertingAddress.Name = callChange.name
                    AlertingAddress.Number(_Origin) = callChange.number
                    bAlertingAddressChange = True
                End If
            End If
            ' First incoming notification: the alerting address is this extension's own address,
            ' and when neither the notification nor the stored original called address has a
            ' number, the original called address becomes this extension's address as well.
            If (callChange.state = CallState.ringingIncoming Or callChange.state = CallState.waiting) And m_bFirstChange Then

                Dim strNumber As String
                Dim strName As String
                Dim iExtension As ExtensionItem

                iExtension = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem)

                strNumber = iExtension.Address
                strName = ""
                If AlertingAddress.Name <> strName Or AlertingAddress.Number <> strNumber Then
                    AlertingAddress.NameAndFirstName = strName
                    AlertingAddress.Name = strName
                    AlertingAddress.Number(_Origin) = strNumber
                    If callChange.initialCalledNumber.Length = 0 And OriginalCalledAddress.Number.Length = 0 Then
                        OriginalCalledAddress.NameAndFirstName = strName
                        OriginalCalledAddress.Name = strName
                        OriginalCalledAddress.Number(_Origin) = strNumber
                        bOriginalCalledAddressChange = True
                    End If
                    bAlertingAddressChange = True
                End If
                iExtension = Nothing
            End If
            ' The current address tracks the remote party on every notification, since changeFlag
            ' bit 16 is always set here; for ACD calls it is the ACD calling number with no name.
            ' During the local make-call the number is stored without origin flags.
            If (callChange.changeFlag And 16) Or _
               m_bFirstChange Then

                Dim strNumber As String
                Dim strName As String

                If m_bAcdCalling Then
                    strNumber = AcdCallInfo.Calling
                    strName = ""
                Else
                    strNumber = callChange.number
                    strName = callChange.name
                End If

                If CurrentAddress.Name <> strName Or CurrentAddress.Number <> strNumber Then
                    CurrentAddress.NameAndFirstName = strName
                    CurrentAddress.Name = strName
                    If bIsMakeCall And (callChange.state = CallState.init Or callChange.state = CallState.dialing) Then
                        CurrentAddress.Number = strNumber
                    Else
                        CurrentAddress.Number(_Origin) = strNumber
                    End If
                    bCurrentAddressChange = True

                End If
            End If


            ' Name back-fill: a non-empty name in the notification is copied into any of the six
            ' addresses that have no name yet and whose number equals the reported number. The
            ' original called address also matches after removing a leading T, so a stored T1234
            ' matches a reported 1234.
            If callChange.name.Length Then
                ' S'il y a une mise à jour du nom Copier le Nom du callChange dans les Addresses non complétées
                If OriginalCallerAddress.Name.Length = 0 Then
                    If OriginalCallerAddress.Number = callChange.number Then
                        OriginalCallerAddress.Name = callChange.name
                        OriginalCallerAddress.NameAndFirstName = callChange.name
                    End If
                End If
                If OriginalCalledAddress.Name.Length = 0 Then
                    Dim strNumberWithTOverlapDigit As String = Nothing
                    If Mid(OriginalCalledAddress.Number, 1, 1) = "T" Then
                        strNumberWithTOverlapDigit = Mid(OriginalCalledAddress.Number, 2)
                    End If
                    If OriginalCalledAddress.Number = callChange.number Or strNumberWithTOverlapDigit = callChange.number Then
                        OriginalCalledAddress.Name = callChange.name
                        OriginalCalledAddress.NameAndFirstName = callChange.name
                    End If
                End If
                If AlertingAddress.Name.Length = 0 Then
                    If AlertingAddress.Number = callChange.number Then
                        AlertingAddress.Name = callChange.name
                        AlertingAddress.NameAndFirstName = callChange.name
                    End If
                End If
                If CurrentAddress.Name.Length = 0 Then
                    If CurrentAddress.Number = callChange.number Then
                        CurrentAddress.Name = callChange.name
                        CurrentAddress.NameAndFirstName = callChange.name
                    End If
                End If
                If ConsultationAddress.Name.Length = 0 Then
                    If ConsultationAddress.Number = callChange.number Then
                        ConsultationAddress.Name = callChange.name
                        ConsultationAddress.NameAndFirstName = callChange.name
                    End If
                End If
                If RedirectedAddress.Name.Length = 0 Then
                    If RedirectedAddress.Number = callChange.number Then
                        RedirectedAddress.Name = callChange.name
                        RedirectedAddress.NameAndFirstName = callChange.name
                    End If
                End If
            End If
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "callChange.cause=" & callChange.cause.ToString)
            ' For ACD calls a present, ringing-in call gets CallCause.redirected, which
            ' TranslateReason maps to ReasonForwarded (16); otherwise the reported cause is
            ' translated. Only this result sets bReasonChange.
            If m_bAcdCalling Then
                If callChange.callIsPresent And callChange.state = CallState.ringingIncoming Then
                    bReasonChange = ReasonChange(TranslateReason(CallCause.redirected))
                Else
                    bReasonChange = ReasonChange(TranslateReason(callChange.cause))
                End If
            Else
                bReasonChange = ReasonChange(TranslateReason(callChange.cause))
            End If

            ' For a call no longer present, ReasonNoAnswer is or-ed in when it ended while setting
            ' up or ringing (except a re-offer of a held call), or when it was released right
            ' after Offering. PreviousState here is still the value from before this notification.
            ' The return values are not kept, so this addition alone raises no
            ' PropertyChange(PropReason); the release at the end passes it on with Cleared.
            If Not (callChange.callIsPresent) Then
                Select Case callChange.state
                    Case CallState.init, CallState.dialing, CallState.ringingIncoming, CallState.ringingOutgoing, CallState.waiting
                        If State = aocCallStates.CallStateReOffering And PreviousState = aocCallStates.CallStateOnHold Then
                            Exit Select
                        End If

                        ReasonChange(mvarReason Or aocCallReason.ReasonNoAnswer)


                    Case CallState.releasing

                        Select Case PreviousState
                            Case aocCallStates.CallStateOffering
                                ReasonChange(mvarReason Or aocCallReason.ReasonNoAnswer)

                        End Select
                End Select
            End If

            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                  TorviRen.Severity.Information, _
                  TorviRen.Category.Runtime, _
                  "callChange.correlator=" & callChange.correlator)
            ' bConnecting is only the correlator change flag; it decides the
            ' PropertyChange(PropCorrelator) event at the end.
            bConnecting = CorrelatorChange(callChange.correlator)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "callChange.state=" & callChange.state.ToString)
            ' iPreviousState keeps the state from two notifications back, read by the ringing-in
            ' branch; PreviousState becomes the state before this notification; then the reported
            ' state picks the transition. Each branch that fires its own event resets the change
            ' flags, so the generic PropState event below is reached only by the recording branch.
            If (callChange.changeFlag And 4) Or m_bFirstChange Then
                iPreviousState = mvarPreviousState
                mvarPreviousState = State
                Select Case callChange.state
                    Case CallState.active
                        ' An unlinked call becomes Connected; capabilities are taken in mode 1
                        ' after the state change so TranslateCapabilities sees the new state, and
                        ' service bit 1 maps to CallAnswer rather than CallReconnect.
                        If m_AssociatedConsultationCall Is Nothing And m_AssociatedReferenceCall Is Nothing Then
                            bStateChange = StateChange(aocCallStates.CallStateConnected)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_Connected(CurrentAddress)
                                If bCurrentAddressChange Then
                                    RaiseEvent NewConnected(CurrentAddress, CurrentAddress)
                                End If
                            End If
                        End If
                        ' On the original call of a consultation whose leg is still CallStateNone,
                        ' an active report moves the original to CallStateOnHoldForConsultation.
                        If Not m_AssociatedConsultationCall Is Nothing Then
                            If m_AssociatedConsultationCall.State = aocCallStates.CallStateNone Then
                                bStateChange = StateChange(aocCallStates.CallStateOnHoldForConsultation)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_OnHoldForConsultation()
                                End If
                            End If
                        End If
                        ' On a consultation leg: if the call is no longer present the original is
                        ' released in consultation mode; otherwise both instances move to
                        ' CallStateConsultationConnected and each raises ConsultationConnected
                        ' with this leg's AlertingAddress.
                        If Not m_AssociatedReferenceCall Is Nothing Then
                            If callChange.callIsPresent = 0 Then
                                m_AssociatedReferenceCall.CallItem_Released(True)
                            Else
                                ' The original is moved first, so both states are already
                                ' ConsultationConnected when either ConsultationConnected event is
                                ' raised.
                                m_AssociatedReferenceCall.StateChange(aocCallStates.CallStateConsultationConnected)
                                bStateChange = StateChange(aocCallStates.CallStateConsultationConnected)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    m_AssociatedReferenceCall.CallItem_ConsultationConnected(AlertingAddress)
                                    CallItem_ConsultationConnected(AlertingAddress)
                                End If
                            End If
                        End If
                        ' Reset after the transition event so the address, origin and reason
                        ' PropertyChange events below are skipped for this notification;
                        ' bCapabilitiesChange is kept, so PropCapabilities is still raised.
                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    ' Conferenced: a transition event as usual; a consultation leg additionally
                    ' pushes its non-zero translated capabilities to the original through
                    ' _Capabilities, which raises that instance's PropertyChange, and with zero
                    ' capabilities suppresses its own PropCapabilities event.
                    Case CallState.conferenced
                        bStateChange = StateChange(aocCallStates.CallStateConferenced)
                        If bStateChange Then
                            bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                            CallItem_Conferenced()
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                        If Not m_AssociatedReferenceCall Is Nothing Then 'Pour traiter seulement l'évènment capability
                            If callChange.capabilities Then
                                m_Capabilities = TranslateCapabilities(callChange.capabilities)
                                m_AssociatedReferenceCall._Capabilities = m_Capabilities
                            Else
                                bCapabilitiesChange = False
                            End If
                        End If
                    ' Dialing is treated like init: the call enters CallStateInit and raises Init.
                    Case CallState.dialing
                        bStateChange = StateChange(aocCallStates.CallStateInit)
                        If bStateChange Then
                            bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                            CallItem_Init()
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    ' Held on a consultation leg first puts the original into
                    ' CallStateConsultationOnHold and recomputes its capabilities; with
                    ' ExtendedFeatures on that replaces them with CallSwapHold Or CallTransfer (32
                    ' + 128 = 160). Then this instance becomes OnHold when it has no consultation
                    ' leg, or OnHoldForConsultation when its leg is still CallStateNone.
                    Case CallState.held
                        If Not m_AssociatedReferenceCall Is Nothing Then
                            bStateChange = m_AssociatedReferenceCall.StateChange(aocCallStates.CallStateConsultationOnHold)
                            If bStateChange Then
                                m_AssociatedReferenceCall.CallItem_ConsultationOnHold()
                                m_AssociatedReferenceCall._Capabilities = m_AssociatedReferenceCall.ExtendedFeaturesCapabilities(m_AssociatedReferenceCall.Capabilities)
                            End If
                        End If

                        If m_AssociatedConsultationCall Is Nothing Then
                            bStateChange = StateChange(aocCallStates.CallStateOnHold)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_OnHold()
                            End If
                        Else
                            If m_AssociatedConsultationCall.State = aocCallStates.CallStateNone Then
                                bStateChange = StateChange(aocCallStates.CallStateOnHoldForConsultation)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_OnHoldForConsultation()
                                End If
                            End If
                        End If

                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    ' Init caused by a call-back becomes CallStateReCalling with the Recalling
                    ' event; any other init becomes CallStateInit.
                    Case CallState.init
                        If callChange.cause <> CallCause.callBack Then
                            bStateChange = StateChange(aocCallStates.CallStateInit)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_Init()
                            End If
                        Else
                            bStateChange = StateChange(aocCallStates.CallStateReCalling)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_ReCalling(AlertingAddress)
                            End If
                        End If
                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    ' The only branch that leaves bStateChange set, so the change is reported
                    ' through the generic PropertyChange(PropState) below rather than a dedicated
                    ' event.
                    Case CallState.recording
                        bStateChange = StateChange(aocCallStates.CallStateRecording)
                    ' Passing CallState.releasing makes CallItem_Released move this call to
                    ' CallStateReleasing and raise Releasing when it has no consultation link;
                    ' with a link it takes over the consultation leg instead.
                    Case CallState.releasing
                        CallItem_Released(, CallState.releasing)
                        bStateChange = True
                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    ' Ringing in also tells the extension's IPAPI that it is ringing. A held call
                    ' ringing again becomes ReOffering, and if it was ConsultationConnected two
                    ' notifications back, takeCall is sent at once to pick it back up. A call in a
                    ' consultation state also becomes ReOffering and is picked back up in every
                    ' case. Anything else is a new Offering.
                    Case CallState.ringingIncoming
                        Dim MyExtensionItem As ExtensionItem
                        MyExtensionItem = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem)
                        If Not MyExtensionItem Is Nothing Then
                            MyExtensionItem.IPAPI.NotifyRingingState(True)
                        End If
                        If State = aocCallStates.CallStateOnHold Then
                            bStateChange = StateChange(aocCallStates.CallStateReOffering)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_ReOffering(callChange.number)
                            End If
                            If iPreviousState = aocCallStates.CallStateConsultationConnected Then
                                'Abandon du Toggle CheckBox externalRequest="True"
                                Dim RallarexStatus As RallarexStatus
                                Dim newRequest As TakeCallInvoke
                                newRequest = New TakeCallInvoke
                                newRequest = New TakeCallInvoke
                                newRequest.callRef = CallID
                                ' Uses the stored m_Session as it stands; an exception here skips
                                ' the rest of this notification's processing.
                                RallarexStatus = m_Session.takeCall(newRequest)
                            End If
                        ElseIf State = aocCallStates.CallStateOnHoldForConsultation Or State = aocCallStates.CallStateConsultationAlerting Or _
                        State = aocCallStates.CallStateConsultationCleared Then
                            bStateChange = StateChange(aocCallStates.CallStateReOffering)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_ReOffering(callChange.number)
                            End If
                            Dim RallarexStatus As RallarexStatus
                            Dim newRequest As TakeCallInvoke
                            newRequest = New TakeCallInvoke
                            newRequest = New TakeCallInvoke
                            newRequest.callRef = CallID
                            RallarexStatus = m_Session.takeCall(newRequest)

                        Else
                            bStateChange = StateChange(aocCallStates.CallStateOffering)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_Offering(callChange.number)
                            End If
                        End If
                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    ' Ringing out tells IPAPI the extension is not ringing. Without an original
                    ' call this mirrors the ringing-in branch (ReOffering for held or consultation
                    ' states, Alerting otherwise); on a consultation leg both instances move to
                    ' CallStateConsultationAlerting and raise ConsultationAlerting.
                    Case CallState.ringingOutgoing
                        Dim MyExtensionItem As ExtensionItem
                        MyExtensionItem = CType(CType(Attachment.Parent, CallItems).Attachment.Parent, ExtensionItem)
                        If Not MyExtensionItem Is Nothing Then
                            MyExtensionItem.IPAPI.NotifyRingingState(False)
                        End If
                        If m_AssociatedReferenceCall Is Nothing Then
                            If State = aocCallStates.CallStateOnHold Then
                                bStateChange = StateChange(aocCallStates.CallStateReOffering)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_ReOffering(AlertingAddress.Number)
                                End If
                            ElseIf State = aocCallStates.CallStateOnHoldForConsultation Or State = aocCallStates.CallStateConsultationAlerting Or _
                            State = aocCallStates.CallStateConsultationCleared Then
                                bStateChange = StateChange(aocCallStates.CallStateReOffering)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_ReOffering(callChange.number)
                                End If
                                Dim RallarexStatus As RallarexStatus
                                Dim newRequest As TakeCallInvoke
                                newRequest = New TakeCallInvoke
                                newRequest = New TakeCallInvoke
                                newRequest.callRef = CallID
                                RallarexStatus = m_Session.takeCall(newRequest)

                            Else
                                bStateChange = StateChange(aocCallStates.CallStateAlerting)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_Alerting(AlertingAddress)
                                End If
                            End If
                        Else
                            ' Both instances change silently first, so handlers of either event
                            ' already see both in CallStateConsultationAlerting.
                            bStateChange = StateChange(aocCallStates.CallStateConsultationAlerting)
                            m_AssociatedReferenceCall.StateChange(aocCallStates.CallStateConsultationAlerting)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_ConsultationAlerting(AlertingAddress)
                                m_AssociatedReferenceCall.CallItem_ConsultationAlerting(AlertingAddress)
                            End If
                        End If
                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                    Case CallState.unknown
                    ' Waiting with origin code 5 or 6 (Internal or External without the outbound
                    ' bit) is a new offering; other origins are handled like ringing out.
                    Case CallState.waiting
                        If callChange.origin = 5 Or callChange.origin = 6 Then
                            bStateChange = StateChange(aocCallStates.CallStateOffering)
                            If bStateChange Then
                                bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                CallItem_Offering(callChange.number)
                            End If
                        Else
                            If m_AssociatedReferenceCall Is Nothing Then


                                bStateChange = StateChange(aocCallStates.CallStateAlerting)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_Alerting(AlertingAddress)
                                End If
                            Else
                                bStateChange = StateChange(aocCallStates.CallStateConsultationAlerting)
                                m_AssociatedReferenceCall.StateChange(aocCallStates.CallStateConsultationAlerting)
                                If bStateChange Then
                                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                                    CallItem_ConsultationAlerting(AlertingAddress)
                                    m_AssociatedReferenceCall.CallItem_ConsultationAlerting(AlertingAddress)
                                End If
                            End If
                        End If
                        If bStateChange Then
                            bOriginalCallerAddressChange = False
                            bOriginalCalledAddressChange = False
                            bAlertingAddressChange = False
                            bCurrentAddressChange = False
                            bAddressChange = False
                            bOriginChange = False
                            bReasonChange = False
                            bStateChange = False
                        End If
                End Select


                ' Boxed so the ByRef event argument refers to a copy of State.
                Dim vStateChange As Object

                vStateChange = State

                If bStateChange Then
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                            TorviRen.Severity.Information, _
                            TorviRen.Category.Runtime, _
                            "Raise Event PropertyChange: " & aocCallProperties.PropState.ToString & " - State: " & State.ToString)

                    RaiseEvent PropertyChange(aocCallProperties.PropState, vStateChange)
                End If
            End If

            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "callChange.capabilities=" & callChange.capabilities.ToString)
            ' Capabilities from the service are applied in mode 1 here only when the state branch
            ' did not already do so.
            If (callChange.changeFlag And 1024) Or m_bFirstChange Then
                If Not bCapabilitiesChange Then
                    bCapabilitiesChange = CapabilitiesChange(TranslateCapabilities(callChange.capabilities), 1)
                End If

            End If
            ' With ExtendedFeatures on, the consultation-related flags are added on top; if
            ' capabilities already changed in this notification, m_Capabilities is adjusted in
            ' place so the single PropCapabilities event below carries the adjusted set, while
            ' m_CapabilitiesOXO keeps the unadjusted one.
            If ExtendedFeatures Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "ExtendedFeaturesCapabilities update")
                If Not bCapabilitiesChange Then
                    bCapabilitiesChange = CapabilitiesChange(ExtendedFeaturesCapabilities(m_Capabilities))
                Else
                    m_Capabilities = ExtendedFeaturesCapabilities(m_Capabilities)
                End If
            End If
            Dim iValue As Object

            If bOriginalCallerAddressChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event PropertyChange: " & aocCallProperties.PropOriginalCallerAddress.ToString)
                ' Address events carry 0; the listener reads the address property itself.
                RaiseEvent PropertyChange(aocCallProperties.PropOriginalCallerAddress, 0)
            End If
            If bOriginalCalledAddressChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "Raise Event PropertyChange: " & aocCallProperties.PropOriginalCalledAddress.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropOriginalCalledAddress, 0)
            End If
            If bAlertingAddressChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "Raise Event PropertyChange: " & aocCallProperties.PropAlertingAddress.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropAlertingAddress, 0)
            End If
            If bCurrentAddressChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "Raise Event PropertyChange: " & aocCallProperties.PropCurrentAddress.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropCurrentAddress, 0)
            End If
            If bOriginChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                       TorviRen.Category.Runtime, _
                       "Raise Event PropertyChange: " & aocCallProperties.PropOrigin.ToString & " - Origin: " & Origin.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropOrigin, Origin)
            End If
            ' Boxed after the extended-feature step so the event carries the final set.
            iValue = m_Capabilities
            If bCapabilitiesChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                       TorviRen.Severity.Information, _
                     TorviRen.Category.Runtime, _
                     "Raise Event PropertyChange: " & aocCallProperties.PropCapabilities.ToString & " - Capabilities: " & m_Capabilities.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropCapabilities, iValue)
            End If
            If bReasonChange Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                     TorviRen.Severity.Information, _
                     TorviRen.Category.Runtime, _
                    "Raise Event PropertyChange: " & aocCallProperties.PropReason.ToString & " - Reason: " & Reason.ToString)
                ' A reason of exactly ReasonBusy (32) re-raises Alerting with the current party's
                ' canonical number first; a combined value such as ReasonForwarded Or ReasonBusy
                ' (48) does not take this path.
                If Reason = aocCallReason.ReasonBusy Then '<== Busy has priority (sda scenario)
                    AlertingAddress.CanonicalNumber = CurrentAddress.CanonicalNumber
                    CallItem_Alerting(AlertingAddress)

                End If

                RaiseEvent PropertyChange(aocCallProperties.PropReason, Reason)
            End If
            If m_AcdCall.SetFromBase(callChange.acdCalling) Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                         TorviRen.Severity.Information, _
                         TorviRen.Category.Runtime, _
                         "Raise Event PropertyChange: " & aocCallProperties.PropAcdInfo.ToString & _
                         " - Value: " & AcdCallInfo.Calling & " - " & AcdCallInfo.GroupName & " - " & AcdCallInfo.GroupNumber & " - " & AcdCallInfo.Id.ToString & " - " & AcdCallInfo.Time.ToString)
                RaiseEvent PropertyChange(aocCallProperties.PropAcdInfo, AcdCallInfo)
            End If
            iValue = callChange.correlator
            If bConnecting Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                   TorviRen.Severity.Information, _
                   TorviRen.Category.Runtime, _
                   "Raise Event PropertyChange: " & aocCallProperties.PropCorrelator.ToString & " - Correlator: " & callChange.correlator)
                RaiseEvent PropertyChange(aocCallProperties.PropCorrelator, iValue)
            End If
            ' Reached only when nothing above threw; from here on the first-notification sections
            ' stop filling addresses.
            m_bFirstChange = False
            ' si pas lié à un appel:
            If Not (callChange.callIsPresent) Then
                ' A busy cause overrides the reason silently before the release; a consultation
                ' leg releases its original in consultation mode instead of itself.
                If callChange.cause = CallCause.busy Then
                    mvarReason = aocCallReason.ReasonBusy
                End If
                If m_AssociatedReferenceCall Is Nothing Then
                    CallItem_Released()
                Else
                    m_AssociatedReferenceCall.CallItem_Released(True)
                End If
            End If
        Catch ex As System.Runtime.InteropServices.COMException
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Exclamation, _
               TorviRen.Category.Exception, _
               "OnCallChange COM exception occur: " & ex.ToString)
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Exclamation, _
               TorviRen.Category.Exception, _
               "OnCallChange exception occur: " & ex.ToString)
        End Try
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
              TorviRen.Severity.Information, _
              TorviRen.Category.Runtime, _
              "End Sub OnCallChange")

    End Sub
    ''' <summary>
    ''' Makes this call the collection's current call before raising Alerting with the
    ''' AlertingAddress property.
    ''' </summary>
    Private Sub CallItem_Alerting(ByVal vAlertingAddress As Address)

        Try
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Alerting on " & mvarEntryID)
            SetCurrentCall()
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event Alerting: " & AlertingAddress.ToString)
            RaiseEvent Alerting(AlertingAddress)
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "CallItem_Alerting exception occur: " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Drops a consultation link whose leg is still in CallStateInit, makes this the current call,
    ''' and raises ReOffering without arguments.
    ''' </summary>
    Private Sub CallItem_ReOffering(ByVal vOriginalCallerAddress As String)

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "ReOffering on " & mvarEntryID)
        If Not m_AssociatedConsultationCall Is Nothing AndAlso m_AssociatedConsultationCall.State = aocCallStates.CallStateInit Then
            m_AssociatedConsultationCall = Nothing
        End If
        SetCurrentCall()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event ReOffering: " & OriginalCallerAddress.ToString & " - " & mvarOrigin.ToString & " - " & mvarReason.ToString)
        RaiseEvent ReOffering()
    End Sub

    ''' <summary>
    ''' Makes this the current call and raises Offering with the original caller, the origin flags
    ''' and the reason gathered by OnCallChange earlier in the same notification.
    ''' </summary>
    Private Sub CallItem_Offering(ByVal vOriginalCallerAddress As String)

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Offering on " & mvarEntryID)
        SetCurrentCall()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event Offering: " & OriginalCallerAddress.ToString & " - " & mvarOrigin.ToString & " - " & mvarReason.ToString)
        RaiseEvent Offering(OriginalCallerAddress, mvarOrigin, mvarReason)

    End Sub
    ''' <summary>
    ''' Freezes Origin, makes this the current call and removes it as last held call. PreviousState
    ''' is the state before the current notification, so coming from CallStateOnHold raises
    ''' Reconnected and anything else Connected; a Connected raise then takes the handset off hook
    ''' through m_InstanceOnMe_Connected.
    ''' </summary>
    Private Sub CallItem_Connected(ByVal vConnectedAddress As Address)
        Try
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "Connected on " & mvarEntryID)
            m_bDisableOriginChange = True
            SetCurrentCall()
            ResetLastOnholdCall()

            If mvarPreviousState = aocCallStates.CallStateOnHold Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "Raise Event ReConnected: " & CurrentAddress.ToString)
                RaiseEvent Reconnected(CurrentAddress)
            Else
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                      TorviRen.Severity.Information, _
                      TorviRen.Category.Runtime, _
                      "Raise Event Connected: " & CurrentAddress.ToString)
                RaiseEvent Connected(CurrentAddress)
            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "CallItem_Connected exception occur: " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the state directly and records this call as the collection's last held call, which
    ''' ResetLastOnholdCall undoes on connect, conference or clear.
    ''' </summary>
    Private Sub CallItem_OnHold()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "OnHold on " & mvarEntryID)

        mvarState = aocCallStates.CallStateOnHold
        SetLastOnholdCall()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event OnHold")
        RaiseEvent OnHold()
    End Sub
    ''' <summary>
    ''' Clears the last-held marker if it points to this call, then raises Conferenced.
    ''' </summary>
    Private Sub CallItem_Conferenced()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Conferenced on " & mvarEntryID)
        ResetLastOnholdCall()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event Conferenced")
        RaiseEvent Conferenced()
    End Sub
    Private Sub CallItem_Record(ByRef iRecordOnLineMode As aocRecordOnLineStatus)

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Record on " & mvarEntryID)

    End Sub
    ''' <summary>
    ''' Raises Releasing; CallItem_Released calls this after moving the state to CallStateReleasing.
    ''' </summary>
    Private Sub CallItem_Releasing()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Releasing on " & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "Raise Event Releasing")
        RaiseEvent Releasing()

    End Sub
    Private Sub CallItem_Init()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Init " & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
             TorviRen.Severity.Information, _
             TorviRen.Category.Runtime, _
             "Raise Event Init")
        RaiseEvent Init()
    End Sub

    Private Sub CallItem_ReCalling(ByVal vAlertingAddress As Address)

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "ReCalling on " & mvarEntryID)
        SetCurrentCall()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event Recalling Address " & vAlertingAddress.ToString)
        RaiseEvent Recalling(vAlertingAddress)
    End Sub
    ''' <summary>
    ''' Ends this call: stores the reason and callstateCleared directly (no PropertyChange), removes
    ''' it as last held call, and raises Cleared with the CurrentAddress object. If this was the
    ''' collection's current call, a replacement is chosen by scanning the collection.
    ''' </summary>
    Private Sub CallItem_Cleared(ByVal ClearedAddress As String, ByVal vReason As Integer)
        Dim itItem As CallItems
        Dim iCurrentItem As CallItem
        Dim bFound As Boolean
        Dim strFirstActive As String
        Dim iState As aocCallStates
        Try
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        "CallItem_Cleared() on " & mvarEntryID)
            mvarReason = vReason
            itItem = mvarAttachment.Parent
            mvarState = aocCallStates.callstateCleared
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                               TorviRen.Severity.Information, _
                               TorviRen.Category.Runtime, _
                               " Start Cleared on " & mvarEntryID & " (" & TimeOfDay & ")")
            ResetLastOnholdCall()
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                            TorviRen.Severity.Information, _
                            TorviRen.Category.Runtime, _
                            " Raise Event Cleared CurrentAddress: " & CurrentAddress.ToString & " Reason: " & mvarReason.ToString)

            RaiseEvent Cleared(CurrentAddress, mvarReason)

            If mvarReason <= aocCallReason.ReasonNormal Then
                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                        TorviRen.Severity.Information, _
                        TorviRen.Category.Runtime, _
                        " Cleared NO ANSWER " & mvarReason)
            End If

            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    " End Cleared on " & mvarEntryID & " (" & TimeOfDay & ")")

            strFirstActive = ""

            ' Replacement rule: the first item that is neither None nor cleared is remembered, but
            ' a later item in CallStateConnected wins. Example: A on hold and B connected gives B;
            ' A connected and B connected also gives B, since A only counted as first active; with
            ' no live item the current entry becomes empty.
            If itItem.CurrentCallEntryID = mvarEntryID Then
                For Each iCurrentItem In itItem
                    iState = iCurrentItem.State
                    If Len(strFirstActive) = 0 And iState <> aocCallStates.CallStateNone And iState <> aocCallStates.callstateCleared Then
                        strFirstActive = iCurrentItem.EntryID
                    ElseIf iState = aocCallStates.CallStateConnected Then
                        itItem.CurrentCallEntryID = iCurrentItem.EntryID
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    itItem.CurrentCallEntryID = strFirstActive
                End If

            End If
        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "CallItem_Cleared exception occur: " & ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Freezes Origin like a normal connect and raises ConsultationConnected with the given
    ''' address; it does not change State or the current-call marker.
    ''' </summary>
    Private Sub CallItem_ConsultationConnected(ByVal vConnectedAddress As Address)
        m_bDisableOriginChange = True
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Consultation Connected on " & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event ConsultationConnected: " & vConnectedAddress.ToString)
        RaiseEvent ConsultationConnected(vConnectedAddress)
    End Sub
    Private Sub CallItem_ConsultationAlerting(ByVal vConnectedAddress As Address)

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Consultation Alerting on " & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event ConsultationAlerting: " & vConnectedAddress.ToString)
        RaiseEvent ConsultationAlerting(vConnectedAddress)
    End Sub
    ''' <summary>
    ''' Called on the original call; writes CallStateOnHoldForConsultation directly before raising
    ''' the event.
    ''' </summary>
    Private Sub CallItem_OnHoldForConsultation()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "On Hold for Consultation" & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event OnHoldForConsultation: " & ConsultationAddress.ToString)

        mvarState = aocCallStates.CallStateOnHoldForConsultation

        RaiseEvent OnHoldForConsultation()
    End Sub
    ''' <summary>
    ''' Called on the original call by its consultation leg; writes CallStateConsultationOnHold
    ''' directly before raising the event.
    ''' </summary>
    Private Sub CallItem_ConsultationOnHold()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Consultation On Hold " & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event ConsultationOnHold: " & ConsultationAddress.ToString)
        mvarState = aocCallStates.CallStateConsultationOnHold
        RaiseEvent ConsultationOnHold()
    End Sub
    Private Sub CallItem_ConsultationCleared()

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Consultation Cleared on " & mvarEntryID)
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Raise Event ConsultationCleared")
        RaiseEvent ConsultationCleared()
    End Sub
    ''' <summary>
    ''' Adjusts capabilities by State, only when the shared ExtendedFeatures switch is on; otherwise
    ''' Caps is returned unchanged. Connected adds CallConsultationCall; OnHoldForConsultation and
    ''' ConsultationAlerting add CallCancelConsultation and CallTransfer; ConsultationConnected
    ''' replaces the set with SwapHold, CancelConsultation and Transfer (32 + 64 + 128 = 224) and
    ''' publishes it to the linked original; ConsultationOnHold replaces it with SwapHold and
    ''' Transfer (160).
    ''' </summary>
    Private Function ExtendedFeaturesCapabilities(ByVal Caps As aocCallCapabilities) As aocCallCapabilities

        ExtendedFeaturesCapabilities = Caps

        If ExtendedFeatures Then
            If State = aocCallStates.CallStateConnected Then
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallConsultationCall
            End If

            If State = aocCallStates.CallStateOnHoldForConsultation Then
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallCancelConsultation
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallTransfer
            End If
            If State = aocCallStates.CallStateConsultationAlerting Then
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallCancelConsultation
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallTransfer
            End If
            If State = aocCallStates.CallStateConsultationConnected Then
                ExtendedFeaturesCapabilities = aocCallCapabilities.CallSwapHold
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallCancelConsultation
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallTransfer
                If Not AssociatedReferenceCall Is Nothing Then
                    AssociatedReferenceCall._Capabilities = ExtendedFeaturesCapabilities
                End If
            End If
            If State = aocCallStates.CallStateConsultationOnHold Then
                ExtendedFeaturesCapabilities = aocCallCapabilities.CallSwapHold
                ExtendedFeaturesCapabilities = ExtendedFeaturesCapabilities Or aocCallCapabilities.CallTransfer
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps service capability bits to aocCallCapabilities. Bit 1 means CallReconnect in held or
    ''' re-offered states, nothing in consultation alerting or on hold, and CallAnswer otherwise;
    ''' bits 8 and 32 are not mapped. Example: service value 7 gives CallAnswer, CallClear and
    ''' CallHold (7) while connected, but CallReconnect, CallClear and CallHold (14) while on hold.
    ''' </summary>
    Private Function TranslateCapabilities(ByVal oxocaps As Long) As aocCallCapabilities
        Dim myTranslteCaps As aocCallCapabilities
        Dim bMonoCase As Boolean

        myTranslteCaps = aocCallCapabilities.CallNone

        If oxocaps And 1 Then
            If State = aocCallStates.CallStateOnHold Or State = aocCallStates.CallStateReOffering Or State = aocCallStates.CallStateOnHoldForConsultation Then

                myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallReconnect

            ElseIf State <> aocCallStates.CallStateConsultationAlerting And State <> aocCallStates.CallStateConsultationOnHold Then

                myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallAnswer

            End If
        End If

        If oxocaps And 2 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallClear
        End If
        If oxocaps And 4 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallHold
        End If
        If oxocaps And 16 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallTransfer
        End If
        If oxocaps And 64 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallConference
        End If
        If oxocaps And 128 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallCallBack
        End If
        If oxocaps And 256 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallIntrude
        End If
        If oxocaps And 512 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallDeflect
        End If
        If oxocaps And 1024 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallGenerateDTMF
        End If
        If oxocaps And 2048 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallRecordOnlineStart
        End If
        If oxocaps And 4096 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallRecordOnlineStop
        End If
        If oxocaps And 8192 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallRecordOnlineCancel
        End If
        If oxocaps And 16384 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallRecordOnlinePause
        End If
        If oxocaps And 32768 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallRecordOnlineContinue
        End If
        If oxocaps And 65536 Then
            myTranslteCaps = myTranslteCaps Or aocCallCapabilities.CallCancelConference
        End If

        Dim iCallItem As CallItem
        Dim myItem As CallItems
        myItem = mvarAttachment.Parent
        bMonoCase = False

        ' If any call in the same collection is conferenced, the full set is saved for
        ' RestoreCallCapabilities and CallAnswer is removed from the result. The loop needs
        ' Attachment.Parent to be the CallItems; otherwise it throws to the caller's handler.
        For Each iCallItem In myItem

            If iCallItem.State = aocCallStates.CallStateConferenced Then
                bMonoCase = True
                Exit For
            End If
        Next
        If bMonoCase Then
            m_UnmodifiedCallCapabilities = myTranslteCaps
            myTranslteCaps = myTranslteCaps And Not aocCallCapabilities.CallAnswer
        End If

        TranslateCapabilities = myTranslteCaps

    End Function
    ''' <summary>
    ''' If a set was saved by TranslateCapabilities, publishes it through _Capabilities (raising
    ''' PropertyChange) and clears the saved copy; it returns Nothing in every case.
    ''' </summary>
    Friend Function RestoreCallCapabilities()

        If m_UnmodifiedCallCapabilities <> aocCallCapabilities.CallNone Then
            _Capabilities = m_UnmodifiedCallCapabilities
            m_UnmodifiedCallCapabilities = aocCallCapabilities.CallNone
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Maps the service's call cause to a reason. Causes listed without a Return, such as transfer,
    ''' callBack, campOn or consultation, fall out of the Select and, like unlisted causes, yield
    ''' ReasonUnknown (2).
    ''' </summary>
    Private Function TranslateReason(ByVal cause As ValtaZa.PhoneService.CallCause) As aocCallReason
        Select Case cause
            Case CallCause.none
                Return aocCallReason.ReasonNormal
            Case CallCause.busy
                Return aocCallReason.ReasonBusy
            Case CallCause.destNotObtainable
                Return aocCallReason.ReasonUnreachable
            Case CallCause.dnd
                Return aocCallReason.ReasonForwarded
            Case CallCause.maintenance
                Return aocCallReason.ReasonUnavail
            Case CallCause.notAnswered
                Return aocCallReason.ReasonNoAnswer
            Case CallCause.overflow
                Return aocCallReason.ReasonUnknown
            Case CallCause.pickupIncoming
                Return aocCallReason.ReasonPickup
            Case CallCause.pickupOutgoing
                Return aocCallReason.ReasonPickup
            Case CallCause.pickupVictim
                Return aocCallReason.ReasonPickup
            Case CallCause.redirectedIncoming
                Return aocCallReason.ReasonForwarded
            Case CallCause.redirectedOutgoing
                Return aocCallReason.ReasonForwarded
            Case CallCause.redirectedTo
                Return aocCallReason.ReasonForwarded
            Case CallCause.transfer
            Case CallCause.trunksBusy
                Return aocCallReason.ReasonBusy
            Case CallCause.blocked
                Return aocCallReason.ReasonUnknown
            Case CallCause.newCall 'Superviseur
                Return aocCallReason.ReasonNormal
            Case CallCause.recall
                Return aocCallReason.ReasonForwarded
            Case CallCause.makecall
                Return aocCallReason.ReasonNormal
            Case CallCause.callBack
            Case CallCause.callCancelled
            Case CallCause.forwardAlways
                Return aocCallReason.ReasonForwarded
            Case CallCause.forwardBusy
                Return aocCallReason.ReasonForwarded Or aocCallReason.ReasonBusy
            Case CallCause.forwardNoAnswer
                Return aocCallReason.ReasonForwarded Or aocCallReason.ReasonNoAnswer
            Case CallCause.forward
                Return aocCallReason.ReasonForwarded
            Case CallCause.campOn
            Case CallCause.incompatibleDestination
                Return aocCallReason.ReasonBadAddress
            Case CallCause.redirected
                Return aocCallReason.ReasonForwarded
            Case CallCause.consultation
            Case CallCause.singleStepConference
            Case CallCause.singleStepTransfer
        End Select
        Return aocCallReason.ReasonUnknown
    End Function
    ''' <summary>
    ''' Reads the ACDGroupNameMode value of the Settings section through CRegSettings, under the
    ''' company name from this assembly's file version information; any non-empty value other than 0
    ''' returns True. The setting is read again on every call.
    ''' </summary>
    Private Function ACDDisplayTelesecMode() As Boolean
        Dim goRegSettings As New aocutils.CRegSettings()
        With goRegSettings
            .Company = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).CompanyName
            .AppName = "4902\AOCPhone"
            Dim strGroupNameMode As String = .GetSetting("Settings", "ACDGroupNameMode", "0")
            If strGroupNameMode.Length <> 0 AndAlso strGroupNameMode <> "0" Then
                ACDDisplayTelesecMode = True
            End If
        End With

    End Function
    ''' <summary>
    ''' Marks this call as the collection's current call; needs the Attachment's parent to be the
    ''' CallItems.
    ''' </summary>
    Private Sub SetCurrentCall()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Set Current Call on " & mvarEntryID)
        Dim itItem As CallItems

        itItem = mvarAttachment.Parent
        itItem.CurrentCallEntryID = mvarEntryID
    End Sub
    Private Sub SetLastOnholdCall()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Set last onhold Call on " & mvarEntryID)
        Dim itItem As CallItems
        itItem = mvarAttachment.Parent
        itItem.LastOnholdCallEntryID = mvarEntryID
    End Sub
    ''' <summary>
    ''' Clears the collection's last-held marker only when it names this call, leaving another
    ''' call's marker intact.
    ''' </summary>
    Private Sub ResetLastOnholdCall()
        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Information, _
                TorviRen.Category.Runtime, _
                "Reset last onhold Call")
        Dim itItem As CallItems
        itItem = mvarAttachment.Parent
        If itItem.LastOnholdCallEntryID = mvarEntryID Then
            itItem.LastOnholdCallEntryID = ""
        End If
    End Sub
    ''' <summary>
    ''' Key of this call in CallItems, compared with CurrentCallEntryID and LastOnholdCallEntryID.
    ''' </summary>
    Private mvarEntryID As String
    'local variable(s) to hold property value(s)
    Private m_CallRef As Integer

    ''' <summary>
    ''' Setting EntryID also derives m_CallRef with Val, which reads the leading number of the text:
    ''' 12 gives 12, 12abc gives 12, and empty or non-numeric text gives 0.
    ''' </summary>
    Public Property EntryID() As String
        Get
            EntryID = mvarEntryID
        End Get
        Set(ByVal value As String)
            mvarEntryID = value
            m_CallRef = Val(mvarEntryID)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "CallRef = " & mvarEntryID)
        End Set
    End Property

    Private mvarExtensionEntryID As String
    Public Property ExtensionEntryID() As String
        Get
            ExtensionEntryID = mvarExtensionEntryID
        End Get
        Set(ByVal value As String)
            mvarExtensionEntryID = value
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                    TorviRen.Severity.Information, _
                    TorviRen.Category.Runtime, _
                    "ExtensionEntryID = " & mvarEntryID)
        End Set
    End Property


    ''' <summary>
    ''' Created on first read, so the address properties never return Nothing. CallItem_Released can
    ''' make mvarCurrentAddress the same object as the consultation leg's CurrentAddress, after
    ''' which changes through either instance are visible in both.
    ''' </summary>
    Private mvarOriginalCalledAddress As Address
    Public ReadOnly Property OriginalCalledAddress() As Address
        Get
            If mvarOriginalCalledAddress Is Nothing Then
                mvarOriginalCalledAddress = New Address
            End If
            OriginalCalledAddress = mvarOriginalCalledAddress
        End Get
    End Property

    Private mvarCurrentAddress As Address
    Public ReadOnly Property CurrentAddress() As Address
        Get
            If mvarCurrentAddress Is Nothing Then
                mvarCurrentAddress = New Address
            End If
            CurrentAddress = mvarCurrentAddress
        End Get
    End Property

    Private mvarConsultationAddress As Address
    Public ReadOnly Property ConsultationAddress() As Address
        Get
            If mvarConsultationAddress Is Nothing Then
                mvarConsultationAddress = New Address
            End If
            ConsultationAddress = mvarConsultationAddress
        End Get
    End Property

    Private mvarAlertingAddress As Address
    Public ReadOnly Property AlertingAddress() As Address
        Get
            If mvarAlertingAddress Is Nothing Then
                mvarAlertingAddress = New Address
            End If
            AlertingAddress = mvarAlertingAddress
        End Get
    End Property

    Private mvarRedirectedAddress As Address
    Public ReadOnly Property RedirectedAddress() As Address
        Get
            If mvarRedirectedAddress Is Nothing Then
                mvarRedirectedAddress = New Address
            End If
            RedirectedAddress = mvarRedirectedAddress
        End Get
    End Property
    Private mvarOriginalCallerAddress As Address
    Public ReadOnly Property OriginalCallerAddress() As Address
        Get
            If mvarOriginalCallerAddress Is Nothing Then
                mvarOriginalCallerAddress = New Address
            End If
            OriginalCallerAddress = mvarOriginalCallerAddress
        End Get

    End Property


    ''' <summary>
    ''' ACD details filled by SetFromBase from each notification; replaced by the consultation leg's
    ''' object when CallItem_Released takes that leg over.
    ''' </summary>
    Private m_AcdCall As New AcdCall
    Public ReadOnly Property AcdCallInfo() As AcdCall
        Get
            If m_AcdCall Is Nothing Then
                m_AcdCall = New AcdCall
            End If
            Return m_AcdCall
        End Get
    End Property

    ''' <summary>
    ''' Sticky flag set by OnCallChange; selects ACD data instead of reported numbers for the
    ''' caller, called and current addresses.
    ''' </summary>
    Private m_bAcdCalling As Boolean

    ''' <summary>
    ''' Runs for every Cleared raised by this instance, including the ReasonUnavail raises from
    ''' failed commands, and puts the extension's handset on hook through IPAPI. There is no Try, so
    ''' a failing cast or IPAPI call propagates to the code that raised Cleared.
    ''' </summary>
    Private Sub OnCleared_Me(ByRef ClearedAddress As Address, ByRef Reason As aocCallReason) Handles m_InstanceOnMe.Cleared
        Dim iCallItems As CallItems
        Dim iExtensionItem As ExtensionItem

        iCallItems = CType(Me.Attachment.Parent, CallItems)
        If iCallItems IsNot Nothing Then
            iExtensionItem = CType(iCallItems.Attachment.Parent, ExtensionItem)
            If iExtensionItem IsNot Nothing Then
                iExtensionItem.IPAPI.OnHookHandset()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for each Connected raise (not Reconnected) and takes the handset off hook through the
    ''' extension's IPAPI.
    ''' </summary>
    Private Sub m_InstanceOnMe_Connected(ByRef CurrentAddress As Address) Handles m_InstanceOnMe.Connected
        Dim iCallItems As CallItems
        Dim iExtensionItem As ExtensionItem
        iCallItems = CType(Me.Attachment.Parent, CallItems)
        If iCallItems IsNot Nothing Then
            iExtensionItem = CType(iCallItems.Attachment.Parent, ExtensionItem)
            If iExtensionItem IsNot Nothing Then
                iExtensionItem.IPAPI.OffHookHandset("Connected")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared by all instances: turning it on changes how ExtendedFeaturesCapabilities and
    ''' OnCallChange compute capabilities for every CallItem.
    ''' </summary>
    Private Shared m_ExtendedFeatures As Boolean = False
    <ComVisible(False)> _
    Public Shared Property ExtendedFeatures() As Boolean
        Get
            Return m_ExtendedFeatures
        End Get
        Set(ByVal value As Boolean)
            m_ExtendedFeatures = value
        End Set
    End Property

    ''' <summary>
    ''' Ends this call or a consultation relationship. With bConsultCleared True it is called on the
    ''' original call when its consultation leg ends; with False on the call that ended itself.
    ''' EvtCallState releasing asks for CallStateReleasing instead of cleared when no consultation
    ''' link is involved. Any exception raises Cleared with ReasonUnavail.
    ''' </summary>
    <ComVisible(False)> _
    Public Sub CallItem_Released(Optional ByVal bConsultCleared As Boolean = False, Optional ByVal EvtCallState As ValtaZa.PhoneService.CallState = ValtaZa.PhoneService.CallState.unknown)

        Dim bStateChange As Boolean = False
        Dim bCapabilitiesChange As Boolean = False
        Dim iChangeCall As Object

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
            TorviRen.Severity.Information, _
            TorviRen.Category.Runtime, _
            "Begin Function CallItem_Released - CallID: " & CallID.ToString & " bConsultCleared: " & bConsultCleared.ToString)

        Try
            If bConsultCleared Then
                If m_AssociatedConsultationCall Is Nothing Then
                    MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                             TorviRen.Severity.Information, _
                             TorviRen.Category.Runtime, _
                            " CallItem_Released() m_AssociatedConsultationCall=nothing")

                    ' No consultation to settle: the call itself moves to Releasing or Cleared;
                    ' CallItem_Cleared then picks a new current call and raises Cleared.
                    If EvtCallState = CallState.releasing Then
                        bStateChange = StateChange(aocCallStates.CallStateReleasing)
                        If bStateChange Then
                            CallItem_Releasing()
                            bStateChange = False
                        End If
                    Else

                        bStateChange = StateChange(aocCallStates.callstateCleared)
                        If bStateChange Then
                            CallItem_Cleared(CurrentAddress.CanonicalNumber, mvarReason)

                        End If
                    End If
                Else

                    ' The leg's state decides the original's outcome: a connected leg leaves the
                    ' original ConsultationCleared then OnHold, with both events; an alerting leg
                    ' leaves it ConsultationCleared; a releasing leg restores Connected when the
                    ' original was ConsultationOnHold, else ConsultationCleared; a conferenced leg
                    ' restores Connected. Where noted, capabilities are rebuilt in mode 2 for the
                    ' new state.
                    If m_AssociatedConsultationCall.State = aocCallStates.CallStateConsultationConnected Then
                        bStateChange = StateChange(aocCallStates.CallStateConsultationCleared)
                        If bStateChange Then
                            CallItem_ConsultationCleared()

                        End If
                        bStateChange = StateChange(aocCallStates.CallStateOnHold)

                        If bStateChange Then

                            CallItem_OnHold()

                        End If
                    ElseIf m_AssociatedConsultationCall.State = aocCallStates.CallStateConsultationAlerting Then
                        bStateChange = StateChange(aocCallStates.CallStateConsultationCleared)
                        If bStateChange Then
                            CallItem_ConsultationCleared()

                        End If

                    ElseIf m_AssociatedConsultationCall.State = aocCallStates.CallStateReleasing Then
                        If State = aocCallStates.CallStateConsultationOnHold Then
                            bStateChange = StateChange(aocCallStates.CallStateConnected)
                            If bStateChange Then

                                CallItem_ConsultationCleared()
                                CallItem_Connected(CurrentAddress)
                                ' Mode 2 recomputes capabilities from m_CapabilitiesOXO for the
                                ' state just set, so with ExtendedFeatures on a Connected original
                                ' gains CallConsultationCall.
                                bCapabilitiesChange = CapabilitiesChange(aocCallCapabilities.CallNone, 2)
                            End If
                        Else
                            bStateChange = StateChange(aocCallStates.CallStateConsultationCleared)
                            If bStateChange Then

                                CallItem_ConsultationCleared()
                                bCapabilitiesChange = CapabilitiesChange(aocCallCapabilities.CallNone, 2)
                            End If
                        End If
                        If bCapabilitiesChange Then
                            iChangeCall = m_Capabilities

                            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                                    TorviRen.Severity.Information, _
                                    TorviRen.Category.Runtime, _
                                   "Raise Event PropertyChange: " & aocCallProperties.PropCapabilities.ToString & " - Capabilities: " & m_Capabilities.ToString)

                            RaiseEvent PropertyChange(aocCallProperties.PropCapabilities, iChangeCall)
                        End If
                    ElseIf m_AssociatedConsultationCall.State = aocCallStates.CallStateConferenced Then
                        bStateChange = StateChange(aocCallStates.CallStateConnected)

                        If bStateChange Then

                            CallItem_ConsultationCleared()
                            CallItem_Connected(CurrentAddress)
                            bCapabilitiesChange = CapabilitiesChange(aocCallCapabilities.CallNone, 2)
                        End If
                        If bCapabilitiesChange Then
                            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                                TorviRen.Severity.Information, _
                                TorviRen.Category.Runtime, _
                              "Raise Event PropertyChange: " & aocCallProperties.PropCapabilities.ToString & " - Capabilities: " & m_Capabilities.ToString)
                            iChangeCall = m_Capabilities
                            RaiseEvent PropertyChange(aocCallProperties.PropCapabilities, iChangeCall)


                        End If
                    End If
                    ' The link is dropped whatever the leg's state was.
                    m_AssociatedConsultationCall = Nothing
                End If

            Else

                If m_AssociatedConsultationCall Is Nothing Then

                    If EvtCallState = CallState.releasing Then
                        bStateChange = StateChange(aocCallStates.CallStateReleasing)
                        If bStateChange Then
                            CallItem_Releasing()
                        End If
                    Else
                        bStateChange = StateChange(aocCallStates.callstateCleared)
                        If bStateChange Then
                            CallItem_Cleared(CurrentAddress.CanonicalNumber, mvarReason)

                        End If
                    End If

                Else
                    ' The original ended while a consultation leg exists: this instance adopts the
                    ' leg's call reference, extension id, ACD data, first-change flag, correlator
                    ' and current address object, so later commands on this instance address the
                    ' surviving call. A leg that had been conferenced also makes this instance
                    ' Connected with the leg's recorded capabilities.
                    CallID = m_AssociatedConsultationCall.CallID
                    ExtensionEntryID = m_AssociatedConsultationCall.ExtensionEntryID
                    m_AcdCall = m_AssociatedConsultationCall.m_AcdCall
                    m_bAcdCalling = m_AssociatedConsultationCall.m_bAcdCalling
                    m_bFirstChange = m_AssociatedConsultationCall.m_bFirstChange
                    m_CallRef = m_AssociatedConsultationCall.m_CallRef
                    m_Correlator = m_AssociatedConsultationCall.m_Correlator
                    mvarCurrentAddress = m_AssociatedConsultationCall.CurrentAddress


                    If m_AssociatedConsultationCall.PreviousState = aocCallStates.CallStateConferenced Then

                        bStateChange = StateChange(aocCallStates.CallStateConnected)
                        If bStateChange Then
                            CallItem_Connected(CurrentAddress)
                            m_CapabilitiesOXO = m_AssociatedConsultationCall.m_CapabilitiesOXO
                            bCapabilitiesChange = CapabilitiesChange(aocCallCapabilities.CallNone, 2)
                            If bCapabilitiesChange Then
                                iChangeCall = m_Capabilities
                                MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                                        TorviRen.Severity.Information, _
                                        TorviRen.Category.Runtime, _
                                        "Raise Event PropertyChange: " & aocCallProperties.PropCapabilities.ToString & " - Capabilities: " & m_Capabilities.ToString)

                                RaiseEvent PropertyChange(aocCallProperties.PropCapabilities, iChangeCall)

                            End If
                        End If
                    End If
                    ' ConsultationCleared is raised and the link dropped whether or not the leg
                    ' had been conferenced.
                    CallItem_ConsultationCleared()
                    m_AssociatedConsultationCall = Nothing
                End If
            End If

        Catch ex As Exception
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "CallItem_Released exception occured: " & ex.ToString)
            MyGLog.Add(TorviRen.Assembly.ValtaZa, _
                TorviRen.Severity.Exclamation, _
                TorviRen.Category.Exception, _
                "Raise Event Cleared: " & OriginalCalledAddress.ToString & " - value: " & aocCallReason.ReasonUnavail.ToString)
            RaiseEvent Cleared(OriginalCalledAddress, aocCallReason.ReasonUnavail)
        End Try

        MyGLog.Add(TorviRen.Assembly.ValtaZa, _
               TorviRen.Severity.Information, _
               TorviRen.Category.Runtime, _
               "End Function CallItem_Released")

    End Sub

End Class
