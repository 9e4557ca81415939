' Event data carrying one connection status, given either through the constructor or the settable
' property; the empty constructor leaves it at its default.
Namespace Supervision
Public Class ConnectionStatusEventArgs
    Inherits EventArgs

    Private m_CnxStatus As ConnectionStatus

    Public Sub New()
    End Sub

    Public Sub New(ByVal cnxStatus As ConnectionStatus)
        m_CnxStatus = cnxStatus
    End Sub

    Public Property ConnectionStatus() As ConnectionStatus
        Get
            Return m_CnxStatus
        End Get

        Set(ByVal Value As ConnectionStatus)
            m_CnxStatus = Value
        End Set
    End Property
End Class

End Namespace
