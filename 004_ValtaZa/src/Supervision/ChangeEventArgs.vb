' Event data for a supervised device change, carrying its device state and forwarding state; it is
' built with the empty constructor and then filled through the two properties.
Namespace Supervision
Public Class ChangeEventArgs
    Inherits EventArgs

    Private m_State As DeviceStates
    Private m_ForwardState As DeviceForwardStates

    Public Sub New()
    End Sub

    Public Property State() As DeviceStates
        Get
            Return m_State
        End Get

        Set(ByVal newValue As DeviceStates)
            m_State = newValue
        End Set
    End Property

    Public Property ForwardState() As DeviceForwardStates
        Get
            Return m_ForwardState
        End Get

        Set(ByVal newValue As DeviceForwardStates)
            m_ForwardState = newValue
        End Set
    End Property
End Class

End Namespace
