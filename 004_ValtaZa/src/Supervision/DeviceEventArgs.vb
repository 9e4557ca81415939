' Event data for DeviceCollection's Added, Deleted and Modified events, carrying the single device
' the event concerns.
Namespace Supervision
    Public Class DeviceEventArgs
        Inherits System.EventArgs

        Private m_Device As Device

        Public ReadOnly Property Device() As Device
            Get
                Return Me.m_Device
            End Get
        End Property

        Public Sub New(ByVal _device As Device)
            MyBase.New()
            Me.m_Device = _device
        End Sub
    End Class
End Namespace
