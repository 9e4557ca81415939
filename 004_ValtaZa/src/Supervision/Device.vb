' Keeps one supervised device's call and forwarding status as flag sets, and turns supervision
' records into changes of those flags. UpdateDevice starts from the current State and ForwardState
' values. It adjusts individual bits from the record's dynamic call state, static state and nomad
' mode, then writes the results back through the State and ForwardState properties. Those setters,
' like Destination and NomadDestination, raise ChangeEvent only when the stored value really
' changes, so a single update can fire several events or none. Name, first name, number and site
' are plain data set at construction and never raise events.
Option Strict On
Option Explicit On 

Imports System
Imports Microsoft.VisualBasic
Imports ValtaZa.Config
Imports TorviRen
Imports ValtaZa.SupervisionService
Imports ValtaZa.AppService
Imports System.Web.Services.Protocols

Namespace Supervision
    Public Class Device

#Region "properties"
        ''' <summary>
        ''' Raised by the State, ForwardState, Destination and NomadDestination setters after the
        ''' new value is stored. The arguments carry only the two flag sets, so a handler reacting
        ''' to a destination change must read the Destination or NomadDestination property itself.
        ''' </summary>
        Public Event ChangeEvent(ByVal sender As Object, ByVal e As ChangeEventArgs)

        Private m_Name As String
        Private m_Firstname As String
        ''' <summary>
        ''' Flag set, not a single value: UpdateDevice combines bits such as Busy, Incoming and
        ''' Internal, and a new device starts as Idle only.
        ''' </summary>
        Private m_State As DeviceStates = DeviceStates.Idle
        ''' <summary>
        ''' Flag set of forwarding kinds and targets; starts with no bits set.
        ''' </summary>
        Private m_ForwardState As DeviceForwardStates = DeviceForwardStates.None
        Private m_Destination As String
        Private m_NomadDestination As String
        Private m_Site As Site

        Private m_Number As String
#End Region

#Region "c'tors and d'tors"
        Public Sub New(ByVal name As String, ByVal firstname As String, ByVal number As String, ByVal deviceSite As Site)
            m_Site = deviceSite
            m_Name = name
            m_Firstname = firstname
            m_Number = number
            ' Both destinations start as empty strings rather than Nothing, so callers read ""
            ' before the first update supplies a target.
            m_Destination = String.Empty
            m_NomadDestination = String.Empty
        End Sub
#End Region

#Region "functions"
        Public Overloads Function Refresh() As Boolean
            Dim ret As Boolean
            Return ret
        End Function
#End Region

#Region "public properties"
        Public Property Number() As String
            Get
                Return m_Number
            End Get
            Set(ByVal Value As String)
                m_Number = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Public Property Firstname() As String
            Get
                Return m_Firstname
            End Get
            Set(ByVal Value As String)
                m_Firstname = Value
            End Set
        End Property

        Public Property State() As DeviceStates
            Get
                Return m_State
            End Get
            Set(ByVal Value As DeviceStates)
                ' The comparison keeps repeated assignments of the same flags from raising events,
                ' so UpdateDevice can assign on every poll without flooding handlers.
                If m_State <> Value Then
                    m_State = Value
                    Dim args As New ChangeEventArgs
                    ' The args are filled after the field is stored, so handlers see the new State
                    ' together with the current forward state.
                    args.ForwardState = Me.m_ForwardState
                    args.State = Me.m_State
                    RaiseEvent ChangeEvent(Me, args)
                End If
            End Set
        End Property

        Public Property ForwardState() As DeviceForwardStates
            Get
                Return m_ForwardState
            End Get
            Set(ByVal Value As DeviceForwardStates)
                ' When UpdateDevice runs, State is assigned before this setter. The earlier State
                ' event therefore reports the old forward flags, and this one reports both final
                ' values.
                If m_ForwardState <> Value Then
                    Me.m_ForwardState = Value
                    Dim args As New ChangeEventArgs
                    args.ForwardState = m_ForwardState
                    args.State = m_State
                    RaiseEvent ChangeEvent(Me, args)
                End If
            End Set
        End Property

        Public Property Destination() As String
            Get
                Return m_Destination
            End Get
            Set(ByVal Value As String)
                ' String comparison here means trimming or clearing to the same text raises no
                ' event.
                If m_Destination <> Value Then
                    Me.m_Destination = Value
                    Dim args As New ChangeEventArgs
                    args.ForwardState = m_ForwardState
                    args.State = m_State
                    RaiseEvent ChangeEvent(Me, args)
                End If
            End Set
        End Property

        Public Property NomadDestination() As String
            Get
                Return m_NomadDestination
            End Get
            Set(ByVal Value As String)
                If m_NomadDestination <> Value Then
                    Me.m_NomadDestination = Value
                    Dim e As New ChangeEventArgs
                    e.ForwardState = Me.m_ForwardState
                    e.State = Me.m_State
                    RaiseEvent ChangeEvent(Me, e)
                End If
            End Set
        End Property

        Public Property Site() As Site
            Get
                Return m_Site
            End Get
            Set(ByVal Value As Site)
                m_Site = Value
            End Set
        End Property

        ''' <summary>
        ''' Derives new State and ForwardState flags from one supervision record and applies them,
        ''' State first. Flags that a branch does not touch keep their previous value, so the result
        ''' depends on the device's history as well as on the record. The Destination and
        ''' NomadDestination setters are also called along the way.
        ''' </summary>
        Public Function UpdateDevice(ByVal supervision As SupervisionService.Supervision) As Boolean
            Dim tmp As Boolean
            ' Starting from the current state is what lets flags absent from the record, such as
            ' OutOfService from a previous update, survive this pass.
            Dim NewState As DeviceStates = Me.State

            ' A record without dynamic state resets the whole flag set to Idle only, wiping
            ' direction, busy and out-of-service bits before the static-state checks run.
            If Not supervision.dynamicState Is Nothing Then
                ' If callState is not marked as specified, the call-state and call-type logic is
                ' skipped entirely and only the later Alerted and static-state steps change the
                ' flags.
                If supervision.dynamicState.callStateSpecified Then
                    Select Case supervision.dynamicState.callState
                        Case CallState.active, _
                            CallState.conferenced, _
                            CallState.dialing, _
                            CallState.held, _
                            CallState.init, _
                            CallState.recording, _
                            CallState.releasing, _
                            CallState.waiting
                            ' Not binds tighter than And, and And tighter than Or, so this is
                            ' (NewState And Not Idle) Or Busy. Example: a state of exactly Idle
                            ' becomes exactly Busy, and the next line also drops Waiting.
                            NewState = NewState And Not DeviceStates.Idle Or DeviceStates.Busy
                            NewState = NewState And Not DeviceStates.Waiting Or DeviceStates.Busy
                        ' Ringing in: the device is marked alerted and incoming, and Idle,
                        ' Waiting, Busy and Outgoing are cleared.
                        Case CallState.ringingIncoming
                            NewState = NewState Or DeviceStates.Alerted
                            NewState = NewState And Not DeviceStates.Idle
                            NewState = NewState And Not DeviceStates.Waiting
                            NewState = NewState And Not DeviceStates.Busy
                            NewState = NewState Or DeviceStates.Incoming
                            NewState = NewState And Not DeviceStates.Outgoing

                        ' Ringing out counts as Busy and Outgoing, with Idle, Waiting, Alerted and
                        ' Incoming cleared.
                        Case CallState.ringingOutgoing
                            NewState = NewState Or DeviceStates.Busy
                            NewState = NewState And Not DeviceStates.Idle
                            NewState = NewState And Not DeviceStates.Waiting
                            NewState = NewState And Not DeviceStates.Alerted
                            NewState = NewState Or DeviceStates.Outgoing
                            NewState = NewState And Not DeviceStates.Incoming

                        ' An unknown call state changes no flags here.
                        Case CallState.unknown
                    End Select

                    ' Uses the flags carried over from earlier updates. A device already marked
                    ' out of service or do-not-disturb is forced to Internal and loses Outgoing,
                    ' though the call-type checks below may set them again.
                    If (NewState And DeviceStates.OutOfService) <> 0 Or (NewState And DeviceStates.DoNotDisturb) <> 0 Then
                        NewState = NewState And Not DeviceStates.Outgoing
                        NewState = NewState Or DeviceStates.Internal
                    End If

                    ' With call-type details, each of answered, external and incoming overrides
                    ' the flags set above. A missing external value counts as internal, and a
                    ' missing incoming value counts as outgoing.
                    If Not supervision.dynamicState.callType Is Nothing Then
                        If supervision.dynamicState.callType.answeredSpecified Then
                            ' An unanswered call type puts the device back to Idle, even after the
                            ' ringing or active branches above set Busy.
                            If supervision.dynamicState.callType.answered Then
                                NewState = NewState Or DeviceStates.Busy
                                NewState = NewState And Not DeviceStates.Idle
                            Else
                                NewState = NewState And Not DeviceStates.Busy
                                NewState = NewState Or DeviceStates.Idle
                            End If
                        End If

                        If supervision.dynamicState.callType.externalSpecified Then
                            If supervision.dynamicState.callType.external Then
                                NewState = NewState Or DeviceStates.External
                                NewState = NewState And Not DeviceStates.Internal
                            Else
                                NewState = NewState And Not DeviceStates.External
                                NewState = NewState Or DeviceStates.Internal
                            End If
                        Else
                            NewState = NewState And Not DeviceStates.External
                            NewState = NewState Or DeviceStates.Internal
                        End If

                        If supervision.dynamicState.callType.incomingSpecified Then
                            If supervision.dynamicState.callType.incoming Then
                                NewState = NewState Or DeviceStates.Incoming
                                NewState = NewState And Not DeviceStates.Outgoing
                            Else
                                NewState = NewState And Not DeviceStates.Incoming
                                NewState = NewState Or DeviceStates.Outgoing
                            End If
                        Else
                            ' Example: a call type with incomingSpecified False ends as Outgoing,
                            ' even for a ringingIncoming call that set Incoming above.
                            NewState = NewState And Not DeviceStates.Incoming
                            NewState = NewState Or DeviceStates.Outgoing
                        End If

                        If supervision.dynamicState.callType.redirectedSpecified Then
                        End If

                    Else
                        ' No call-type details. For init and dialing the direction flags stay as
                        ' they were; every other call state is treated as an internal outgoing
                        ' call.
                        Select Case supervision.dynamicState.callState
                            Case CallState.init, CallState.dialing
                                'keep
                            Case Else
                                NewState = NewState And Not DeviceStates.External
                                NewState = NewState Or DeviceStates.Internal
                                NewState = NewState And Not DeviceStates.Incoming
                                NewState = NewState Or DeviceStates.Outgoing
                        End Select
                    End If
                End If
            Else
                NewState = DeviceStates.Idle
            End If

            ' Alerted is cleared here on every pass, so the Alerted bit set for ringingIncoming
            ' above never reaches State from this method.
            NewState = NewState And Not DeviceStates.Alerted
            ' hack to force state outofservice depending on the staticState field.
            If Not supervision.staticState Is Nothing Then
                ' Only whether the field is present is tested, not its value. A record carrying
                ' outOfServiceLogic at all sets OutOfService and clears Idle, Waiting and Busy.
                If supervision.staticState.outOfServiceLogicSpecified Then
                    NewState = NewState Or DeviceStates.OutOfService
                    NewState = NewState And Not DeviceStates.Idle
                    NewState = NewState And Not DeviceStates.Waiting
                    NewState = NewState And Not DeviceStates.Busy
                End If
                ' The same forcing applies when the physical out-of-service field is present.
                If supervision.staticState.outOfServicePhysicSpecified Then
                    NewState = NewState Or DeviceStates.OutOfService
                    NewState = NewState And Not DeviceStates.Idle
                    NewState = NewState And Not DeviceStates.Waiting
                    NewState = NewState And Not DeviceStates.Busy
                End If
            End If

            'update State
            Me.State = NewState

            ' The forward flags follow the same pattern: start from the current value and adjust
            ' bits, then assign once at the end.
            Dim NewForwardState As DeviceForwardStates = Me.ForwardState

            If supervision.nomadModeSpecified Then
                ' The destination is cleared before the switch. Example: a device already
                ' connected with Ext1 "200" gets one event for "" and a second for "200".
                Me.NomadDestination = String.Empty
                Select Case supervision.nomadMode
                    Case NomadMode.CONNECTED
                        ' CONNECTED sets Nomad but leaves TFO as it was.
                        NewForwardState = NewForwardState Or DeviceForwardStates.Nomad

                        If Not supervision.Ext1 Is Nothing Then
                            Me.NomadDestination = supervision.Ext1
                        End If
                    ' Any other nomad mode clears both Nomad and TFO.
                    Case Else
                        NewForwardState = NewForwardState And Not DeviceForwardStates.Nomad
                        NewForwardState = NewForwardState And Not DeviceForwardStates.TFO
                End Select
            Else
                ' Without a nomad mode, only TFO is cleared; an earlier Nomad bit stays set while
                ' the nomad destination is emptied.
                NewForwardState = NewForwardState And Not DeviceForwardStates.TFO
                Me.NomadDestination = String.Empty
            End If

            If Not supervision.staticState Is Nothing Then
                If Not supervision.staticState.associate Is Nothing Then
                    'so far still ignored
                End If

                If supervision.staticState.campOnActivatedSpecified Then
                End If

                ' Presence of the do-not-disturb field sets DoNotDisturb and clears every forward
                ' kind and target, plus the destination. The forward-state block that follows runs
                ' afterwards and can clear DoNotDisturb again or supply a new destination, so this
                ' order decides the final flags.
                If supervision.staticState.doNotDisturbActivatedSpecified Then
                    'each time...
                    NewForwardState = NewForwardState Or DeviceForwardStates.DoNotDisturb
                    NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                    NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                    NewForwardState = NewForwardState And Not DeviceForwardStates.OnDelay
                    NewForwardState = NewForwardState And Not DeviceForwardStates.HomeNumber
                    NewForwardState = NewForwardState And Not DeviceForwardStates.MobileNumber
                    NewForwardState = NewForwardState And Not DeviceForwardStates.OtherNumber
                    NewForwardState = NewForwardState And Not DeviceForwardStates.Text
                    NewForwardState = NewForwardState And Not DeviceForwardStates.VoiceMail
                    NewForwardState = NewForwardState And Not DeviceForwardStates.Office2Number

                    Me.Destination = String.Empty
                End If

                If Not supervision.staticState.forwardState Is Nothing Then
                    If supervision.staticState.forwardState.durationSpecified Then
                    End If

                    ' Exactly one target bit is kept: all are cleared first, then the matching one
                    ' is set. A target type not listed below leaves no target bit.
                    If supervision.staticState.forwardState.targetTypeSpecified Then
                        NewForwardState = NewForwardState And Not DeviceForwardStates.HomeNumber
                        NewForwardState = NewForwardState And Not DeviceForwardStates.MobileNumber
                        NewForwardState = NewForwardState And Not DeviceForwardStates.OtherNumber
                        NewForwardState = NewForwardState And Not DeviceForwardStates.Text
                        NewForwardState = NewForwardState And Not DeviceForwardStates.VoiceMail
                        NewForwardState = NewForwardState And Not DeviceForwardStates.Office2Number

                        Select Case supervision.staticState.forwardState.targetType
                            Case RallarexForwardTargetType.VOICE_MAIL
                                NewForwardState = NewForwardState Or DeviceForwardStates.VoiceMail

                            Case RallarexForwardTargetType.TEXT_MESSAGE
                                NewForwardState = NewForwardState Or DeviceForwardStates.Text

                            Case RallarexForwardTargetType.OFFICE_NUMBER
                                NewForwardState = NewForwardState Or DeviceForwardStates.Office2Number

                            Case RallarexForwardTargetType.HOME_NUMBER
                                NewForwardState = NewForwardState Or DeviceForwardStates.HomeNumber

                            Case RallarexForwardTargetType.MOBILE_NUMBER
                                NewForwardState = NewForwardState Or DeviceForwardStates.MobileNumber

                            Case RallarexForwardTargetType.OTHER_NUMBER
                                NewForwardState = NewForwardState Or DeviceForwardStates.OtherNumber


                        End Select
                    End If

                    ' Each type clears the kinds it replaces. IMMEDIATE and ON_BUSY leave OnDelay
                    ' as it was, and ON_NO_ANSWER leaves DoNotDisturb. Example: OnDelay plus
                    ' IMMEDIATE gives Immediate and OnDelay.
                    If supervision.staticState.forwardState.typeSpecified Then
                        Select Case supervision.staticState.forwardState.type
                            ' NO_FORWARD clears all forward kinds including DoNotDisturb, so it
                            ' undoes the do-not-disturb step above; target bits are left as set.
                            Case RallarexForwardType.NO_FORWARD
                                NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                                NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                                NewForwardState = NewForwardState And Not DeviceForwardStates.OnDelay
                                NewForwardState = NewForwardState And Not DeviceForwardStates.DoNotDisturb

                            Case RallarexForwardType.IMMEDIATE
                                NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                                NewForwardState = NewForwardState Or DeviceForwardStates.Immediate
                                NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                                NewForwardState = NewForwardState And Not DeviceForwardStates.DoNotDisturb

                            Case RallarexForwardType.ON_BUSY
                                NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                                NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                                NewForwardState = NewForwardState Or DeviceForwardStates.OnBusy
                                NewForwardState = NewForwardState And Not DeviceForwardStates.DoNotDisturb

                            Case RallarexForwardType.ON_NO_ANSWER
                                NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                                NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                                NewForwardState = NewForwardState And Not DeviceForwardStates.OnDelay
                                NewForwardState = NewForwardState Or DeviceForwardStates.OnDelay

                        End Select
                    Else
                        ' A forward state without a type clears all forward kinds, including a
                        ' DoNotDisturb just set above.
                        NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                        NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                        NewForwardState = NewForwardState And Not DeviceForwardStates.OnDelay
                        NewForwardState = NewForwardState And Not DeviceForwardStates.DoNotDisturb
                    End If

                    'still ignored
                    If Not supervision.staticState.forwardState.firstName Is Nothing Then
                    End If
                    If Not supervision.staticState.forwardState.name Is Nothing Then
                    End If
                    If Not supervision.staticState.forwardState.targetNumber Is Nothing Then
                        ' Trailing spaces are removed before storing, e.g. "4711   " becomes
                        ' "4711". A destination already equal after trimming raises no event.
                        ' Without a target number, the previous destination stays, unless the
                        ' do-not-disturb step emptied it.
                        Me.Destination = supervision.staticState.forwardState.targetNumber.TrimEnd(" "c)
                    End If
                    If supervision.staticState.forwardState.durationSpecified Then
                    End If

                End If

                If supervision.staticState.lockedSpecified Then
                End If

                If supervision.staticState.overflowTypeSpecified Then
                End If

            Else
                ' No static state: every forward kind and target is cleared and the destination
                ' emptied. Nomad and TFO are governed only by the nomad-mode step above.
                NewForwardState = NewForwardState And Not DeviceForwardStates.Immediate
                NewForwardState = NewForwardState And Not DeviceForwardStates.OnBusy
                NewForwardState = NewForwardState And Not DeviceForwardStates.OnDelay
                NewForwardState = NewForwardState And Not DeviceForwardStates.DoNotDisturb
                NewForwardState = NewForwardState And Not DeviceForwardStates.HomeNumber
                NewForwardState = NewForwardState And Not DeviceForwardStates.MobileNumber
                NewForwardState = NewForwardState And Not DeviceForwardStates.OtherNumber
                NewForwardState = NewForwardState And Not DeviceForwardStates.Text
                NewForwardState = NewForwardState And Not DeviceForwardStates.VoiceMail
                NewForwardState = NewForwardState And Not DeviceForwardStates.Office2Number
                Me.Destination = String.Empty
            End If
            ' Assigned after State, so subscribers always get the State event, if any, before this
            ' one.
            Me.ForwardState = NewForwardState
            Return tmp
        End Function
#End Region

    End Class
End Namespace
