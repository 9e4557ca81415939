Imports System.Xml.Schema
Imports System.Xml.Serialization

' The data types of the XmlSupervision service (document/literal, members unqualified), and its
' completed-event delegates and arguments.
Namespace SupervisionService

    ''' <summary>
    ''' Only two codes are named here. The phone and messaging code in XMLServices compares raw
    ''' status codes against the same two numbers, 0 for success and 55 for a session the server
    ''' rejects, rather than against this enum.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum enum_responseStatusCode
        SUCCESS = 0
        INVALID_SESSION = 55
    End Enum

    ''' <summary>
    ''' code is a plain Integer, not enum_responseStatusCode, so a reply that carries a code the
    ''' enum does not name still deserialises without error. label is free text with no fixed set of
    ''' values.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class RallarexStatus
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property code As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property label As String
    End Class

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class SuperviseResult
        ''' <summary>
        ''' Supervise and Unsupervise both return this type, so a caller tells the two replies apart
        ''' only by which call it made.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property status As RallarexStatus
    End Class

    ''' <summary>
    ''' The synchronize and snapshot replies share this type. Both arrays can be Nothing. A missing
    ''' element leaves the property at its default. IsNullable True lets an element marked nil also
    ''' read as Nothing rather than as an empty array. Readers must test for Nothing before looping.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class SynchronizeResult
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property status As RallarexStatus
        ''' <summary>
        ''' Each item element is named Supervisions, in the plural, as set by XmlArrayItem. Renaming
        ''' it changes the wire format, and items sent under the old name would no longer be read.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified, IsNullable:=True), XmlArrayItem("Supervisions", Form:=XmlSchemaForm.Unqualified, IsNullable:=False)> Public Property supervisions As Supervision()
        ''' <summary>
        ''' Items take the element name Device from their type. The wrapper element is Devices with
        ''' a capital D, taken from the property name as written, so the case of the property name
        ''' is part of the contract.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified, IsNullable:=True), XmlArrayItem(Form:=XmlSchemaForm.Unqualified, IsNullable:=False)> Public Property Devices As Device()
    End Class

    ''' <summary>
    ''' No numbers are given, so the members count from 0 to 5 in the order listed. XmlSerializer
    ''' writes and reads the member names, not these numbers. Renaming a member breaks the contract,
    ''' while reordering changes only the values held in memory.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum RallarexDeviceStatus
        CREATED
        CONFIRMED
        PENDING
        MODIFIED
        DELETED
        ADDED
    End Enum

    ''' <summary>
    ''' A device of the site added, changed or removed.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class Device
        ''' <summary>
        ''' number is kept as text, so leading zeros and any non-digit characters survive the round
        ''' trip. status says which of the listed changes the device went through.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property number As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property status As RallarexDeviceStatus
    End Class

    ''' <summary>
    ''' The explicit values matter only inside the program. On the wire the member names are used,
    ''' so a call ringing in travels as ringingIncoming rather than as 2.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum CallState
        init = 0
        dialing = 1
        ringingIncoming = 2
        ringingOutgoing = 3
        active = 4
        held = 5
        conferenced = 6
        recording = 7
        waiting = 8
        releasing = 9
        unknown = 10
    End Enum

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum NomadMode
        ''' <summary>
        ''' Only two states exist. A reply with any other name for this field does not deserialise.
        ''' </summary>
        NOT_CONNECTED = 0
        CONNECTED = 1
    End Enum

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum RallarexForwardType
        ''' <summary>
        ''' NO_FORWARD, at 0, is also the value type holds when the element is absent.
        ''' RallarexForwardState.typeSpecified tells these two cases apart.
        ''' </summary>
        NO_FORWARD = 0
        IMMEDIATE = 1
        ON_BUSY = 2
        ON_NO_ANSWER = 3
    End Enum

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum RallarexForwardTargetType
        ''' <summary>
        ''' NONE, at 0, is likewise the default when targetType is absent. The other members name
        ''' where a forward leads.
        ''' </summary>
        NONE = 0
        NUMBER = 1
        VOICE_MAIL = 2
        TEXT_MESSAGE = 3
        OFFICE_NUMBER = 4
        HOME_NUMBER = 5
        MOBILE_NUMBER = 6
        OTHER_NUMBER = 7
    End Enum

    ''' <summary>
    ''' NO_OVERFLOW is the only member. XmlSerializer throws when it reads an enum name it does not
    ''' know, so any other overflow name in a reply makes the whole message fail to deserialise.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Enum RallarexOverflowType
        NO_OVERFLOW = 0
    End Enum

    ''' <summary>
    ''' The state of one supervised device.
    ''' </summary>
    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class Supervision
        ''' <summary>
        ''' number identifies the supervised device as text. dynamicState and staticState are
        ''' classes, so each reads as Nothing when its element is absent and needs no Specified
        ''' flag.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property number As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property dynamicState As RallarexDynamicState
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property staticState As RallarexStaticState
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property nomadMode As NomadMode
        ''' <summary>
        ''' XmlSerializer pairs a Boolean named after a value member plus Specified with that
        ''' member. On reading it is set True only if the element was present, and on writing the
        ''' element is emitted only while it is True. When the element is absent, nomadMode reads as
        ''' NOT_CONNECTED, the 0 member, so test this flag first.
        ''' </summary>
        <XmlIgnore()> Public Property nomadModeSpecified As Boolean
        ''' <summary>
        ''' Ext1 is an optional string and reads as Nothing when the element is missing.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property Ext1 As String
    End Class

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class RallarexDynamicState
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property callState As CallState
        ''' <summary>
        ''' When absent, callState defaults to init (0), the same value as a real init state.
        ''' callStateSpecified is the only way to tell them apart.
        ''' </summary>
        <XmlIgnore()> Public Property callStateSpecified As Boolean
        ''' <summary>
        ''' callType is a class, so a reply without it leaves this property Nothing. Guard it before
        ''' reading its flags.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property callType As RallarexCallType
    End Class

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class RallarexCallType
        ''' <summary>
        ''' Each Boolean below defaults to False when its element is missing. The matching Specified
        ''' flag separates a False sent by the server from no value at all.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property answered As Boolean
        <XmlIgnore()> Public Property answeredSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property external As Boolean
        <XmlIgnore()> Public Property externalSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property incoming As Boolean
        <XmlIgnore()> Public Property incomingSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property redirected As Boolean
        <XmlIgnore()> Public Property redirectedSpecified As Boolean
    End Class

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class RallarexStaticState
        ''' <summary>
        ''' associate is a string and so needs no Specified flag. Nothing means the element was
        ''' absent.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property associate As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property campOnActivated As Boolean
        <XmlIgnore()> Public Property campOnActivatedSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property doNotDisturbActivated As Boolean
        <XmlIgnore()> Public Property doNotDisturbActivatedSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property locked As Boolean
        <XmlIgnore()> Public Property lockedSpecified As Boolean
        ''' <summary>
        ''' overflowType can only ever hold NO_OVERFLOW after a successful read. Check
        ''' overflowTypeSpecified to learn whether the server sent the element at all.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property overflowType As RallarexOverflowType
        <XmlIgnore()> Public Property overflowTypeSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property outOfServiceLogic As Boolean
        <XmlIgnore()> Public Property outOfServiceLogicSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property outOfServicePhysic As Boolean
        <XmlIgnore()> Public Property outOfServicePhysicSpecified As Boolean
        ''' <summary>
        ''' forwardState is a class and reads as Nothing when absent. Code that reads forward
        ''' details from a device's static state must guard it.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property forwardState As RallarexForwardState
    End Class

    <Serializable(), XmlType([Namespace]:="http://xmlapi.alcatel.com/supervision/types")>
    Public Class RallarexForwardState
        ''' <summary>
        ''' type, targetType and duration each default to their 0 value when absent: NO_FORWARD,
        ''' NONE and 0. These match real zero values, so read the Specified flags before acting on
        ''' them.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property type As RallarexForwardType
        <XmlIgnore()> Public Property typeSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property targetType As RallarexForwardTargetType
        <XmlIgnore()> Public Property targetTypeSpecified As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property duration As Integer
        <XmlIgnore()> Public Property durationSpecified As Boolean
        ''' <summary>
        ''' targetNumber, firstName and name are strings and are Nothing when their elements are
        ''' absent.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property targetNumber As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property firstName As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Property name As String
    End Class

    Public Delegate Sub superviseCompletedEventHandler(ByVal sender As Object, ByVal e As superviseCompletedEventArgs)

    ''' <summary>
    ''' Carries the outcome of an asynchronous supervise call. Reading Result first calls
    ''' RaiseExceptionIfNecessary. It throws InvalidOperationException if the call was cancelled,
    ''' and TargetInvocationException wrapping Error if the call failed. Only after that is
    ''' results(0) cast.
    ''' </summary>
    Public Class superviseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' results holds the outputs of the completed call. Only index 0, the reply, is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in the same assembly builds these arguments. The base class stores
        ''' the exception, the cancelled flag and the user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As SuperviseResult
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType throws InvalidCastException if results(0) holds another type. A Nothing
                ' entry casts to Nothing and is returned as is.
                Return CType(Me.results(0), SuperviseResult)
            End Get
        End Property
    End Class

    Public Delegate Sub unsuperviseCompletedEventHandler(ByVal sender As Object, ByVal e As unsuperviseCompletedEventArgs)

    Public Class unsuperviseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' An unsupervise reply has the same shape as a supervise reply, so Result is typed
        ''' SuperviseResult here too.
        ''' </summary>
        Public ReadOnly Property Result() As SuperviseResult
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SuperviseResult)
            End Get
        End Property
    End Class

    Public Delegate Sub synchronizeCompletedEventHandler(ByVal sender As Object, ByVal e As synchronizeCompletedEventArgs)

    Public Class synchronizeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same guard-then-cast as above. The reply may carry Nothing arrays, as described on
        ''' SynchronizeResult.
        ''' </summary>
        Public ReadOnly Property Result() As SynchronizeResult
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SynchronizeResult)
            End Get
        End Property
    End Class

    Public Delegate Sub subscribeCompletedEventHandler(ByVal sender As Object, ByVal e As subscribeCompletedEventArgs)

    Public Class subscribeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' subscribe answers with a bare status, not a result wrapper, so Result is the status
        ''' itself.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), RallarexStatus)
            End Get
        End Property
    End Class

    Public Delegate Sub unsubscribeCompletedEventHandler(ByVal sender As Object, ByVal e As unsubscribeCompletedEventArgs)

    Public Class unsubscribeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' unsubscribe mirrors subscribe and also returns only a status.
        ''' </summary>
        Public ReadOnly Property Result() As RallarexStatus
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), RallarexStatus)
            End Get
        End Property
    End Class

    Public Delegate Sub snapshotCompletedEventHandler(ByVal sender As Object, ByVal e As snapshotCompletedEventArgs)

    Public Class snapshotCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' snapshot replies use the SynchronizeResult type, so the same reading code serves
        ''' snapshot and synchronize.
        ''' </summary>
        Public ReadOnly Property Result() As SynchronizeResult
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SynchronizeResult)
            End Get
        End Property
    End Class

    Public Delegate Sub e_SupervisionsCompletedEventHandler(ByVal sender As Object, ByVal e As e_SupervisionsCompletedEventArgs)

    Public Class e_SupervisionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Result is the array of device states carried by the completed call. A Nothing entry in
        ''' results casts to a Nothing array.
        ''' </summary>
        Public ReadOnly Property Result() As Supervision()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Supervision())
            End Get
        End Property
    End Class

    Public Delegate Sub e_DevicesCompletedEventHandler(ByVal sender As Object, ByVal e As e_DevicesCompletedEventArgs)

    Public Class e_DevicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Result is the array of added, changed or removed devices. As elsewhere, a cancelled or
        ''' failed call throws here instead of returning.
        ''' </summary>
        Public ReadOnly Property Result() As Device()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Device())
            End Get
        End Property
    End Class

End Namespace
