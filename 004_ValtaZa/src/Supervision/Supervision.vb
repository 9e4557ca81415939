Namespace Supervision

    ''' <summary>
    ''' A site's listener: keeps the site's devices up to date by polling or by the event stream.
    ''' </summary>
    Public Interface IListener
        Inherits IDisposable
        Function Connect() As Boolean
        Function Disconnect() As Boolean
        Event ConnectionStatusChangeEventHandler(ByVal sender As Object, ByVal e As ConnectionStatusEventArgs)
    End Interface

    ''' <summary>
    ''' How a site is listened to: Automatic asks the site which it offers.
    ''' </summary>
    Public Enum ConnectionMode
        Automatic
        Pooling
        HttpSoapEvent
        Simulation
    End Enum

    Public Enum ConnectionStatus
        OutOfService
        InService
        CONNECTED = InService
    End Enum

    Public Enum SiteLocation
        Local
        Remote
    End Enum

    ''' <summary>
    ''' A supervised device's state. Device uses the names Idle, Busy, Alerted, OutOfService,
    ''' External, Internal, Incoming, Outgoing, Waiting and DoNotDisturb; the busy-lamp field reads
    ''' the same bits as an availability category (mask &amp;HF), an origin (mask &amp;H30) and a
    ''' direction (mask &amp;HC0).
    ''' </summary>
    <Flags()> Public Enum DeviceStates
        Available = &H1
        WorkInProgress = &H2
        Alerting = &H4
        Unknown = &H8
        AvailabilityCategoryMask = &HF
        ExternPresent = &H10
        InternPresent = &H20
        OriginMask = &H30
        Incoming = &H40
        Outgoing = &H80
        DirectionMask = &HC0
        Idle = Available
        Busy = WorkInProgress
        Alerted = Alerting
        OutOfService = Unknown
        External = ExternPresent
        Internal = InternPresent
        Waiting = &H100
        DoNotDisturb = &H200
    End Enum

    ''' <summary>
    ''' A supervised device's forward state. Device's immediate forward is the busy-lamp field's
    ''' forward of all calls, its nomadic mode the field's nomadic flag, do-not-disturb the field's
    ''' barring and a forward to the home number the field's home forward; the other forward kinds
    ''' and targets have bits of their own.
    ''' </summary>
    <Flags()> Public Enum DeviceForwardStates
        None = 0
        Switched = &H1
        AllCalls = &H2
        NomadicActivated = &H4
        Lifted = &H8
        Barring = &H10
        SpecialCallIntern = &H20
        Activated = &H40
        FiActivated = &H80
        EmergencyActivated = &H100
        OaaActivated = &H200
        HomeActivated = &H400
        Immediate = AllCalls
        Nomad = NomadicActivated
        DoNotDisturb = Barring
        HomeNumber = HomeActivated
        OnBusy = &H800
        OnDelay = &H1000
        MobileNumber = &H2000
        OtherNumber = &H4000
        Office2Number = &H8000
        Text = &H10000
        VoiceMail = &H20000
        TFO = &H40000
    End Enum

    Public Delegate Sub DeviceEventHandler(ByVal sender As Object, ByVal e As DeviceEventArgs)

End Namespace

Namespace Supervision.Listeners
    Public Delegate Sub DelegateSynchronize()
    Public Delegate Sub DelegateThreadFinished()
    Public Delegate Sub DelegateSupervise()
    Public Delegate Sub DelegateUnSupervise()
End Namespace

Namespace Global.aocEnums
    ''' <summary>
    ''' Result of the central-services calls: 0 is success, any other value an error code.
    ''' </summary>
    Public Enum CObjectReturnValue
        RV_OK = 0
    End Enum
End Namespace
