' Holds one COM-visible session and builds its helper objects on demand: the extension collection
' and the supervision manager are each created on first read and then cached. Both depend on the
' central-services object assigned through CentralServices, so that object must be set before
' either helper is first read. Disconnect empties and drops the extension collection, so the next
' read builds and configures a new one.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports TorviRen

<Microsoft.VisualBasic.ComClass("7A6C164E-FBB4-40f1-9F7C-496443522E33", "10DD645D-458A-4d67-93A6-29E0805B42FD", "14E42639-85AE-440e-A673-77CEAC000068")> _
<ComVisible(True)> Public Class Session

    <ComVisible(True)> Public Enum aocConnectModes
        Monitor = 0 'Stand Alone, Supervisor or Agent Server
        MonitorPreferredApp = 1 'Server not on Agent, not supervised
        MonitorOwner = 2 'The Application owns the CSTA Device, unpredictable state... Do not Open!
    End Enum

    Public Event SessionClosed()
    Public Event SessionOpened()
    Public Event AppSelected(ByRef menuSelected As String)
    Public Event QueryClose()

    Private mvarMode As aocConnectModes

    ''' <summary>
    ''' Only drops the reference, without the RemoveAll call that Disconnect performs first.
    ''' </summary>
    Public Sub Dispose()
        mvarExtensionItems = Nothing
    End Sub

    Private mvarExtensionItems As ExtensionItems
    Public ReadOnly Property ExtensionItems() As ExtensionItems
        Get

            Dim oxoRel As Integer

            Try
                If mvarExtensionItems Is Nothing Then
                    mvarExtensionItems = New ExtensionItems
                    mvarExtensionItems.SessionEntryID = mvarEntryID

                    ' A zero return is taken as success. Releases below 600 get no service-state
                    ' notification and releases of 600 and above do, so 550 gives False and 600
                    ' gives True. On a non-zero return the flag keeps its default value.
                    If m_CentralServices.GetOxoRelease(oxoRel) = 0 Then
                        If oxoRel < 600 Then
                            mvarExtensionItems.ExpectServiceStateNotification = False
                        Else
                            mvarExtensionItems.ExpectServiceStateNotification = True
                        End If
                    Else
                        'failed to retrieve OXO release, assume it doesn't support it
                        MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, "Failed to retrieve OXO Release, assuming no service state notification")
                    End If

                End If
            Catch ex As Exception
                ' An exception here, such as one from an unset CentralServices, is logged, and a
                ' collection that was already created is still cached and returned in its partly
                ' configured state.
                MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, ex.ToString)
            End Try

            ExtensionItems = mvarExtensionItems
        End Get
    End Property

    Public Function Connect(ByRef Application As String, Optional ByRef Mode As aocConnectModes = aocConnectModes.Monitor, Optional ByRef AppPath As String = "") As Boolean

        Dim oResult As Boolean = True

        Connect = oResult

    End Function

    Public Function Disconnect(ByRef ApplicationName As String) As Boolean

        MyGLog.Add(Assembly.ValtaZa, Severity.Debug, Category.Debug, "Begin Function Session Disconnect")
        Dim oResult As Boolean

        Try
            If Not mvarExtensionItems Is Nothing Then
                ' Emptied before the reference is released, so the next ExtensionItems read starts
                ' from a new collection; oResult stays False if this throws.
                mvarExtensionItems.RemoveAll()
                mvarExtensionItems = Nothing
            End If
            oResult = True
        Catch ex As Exception
            MyGLog.Add(Assembly.ValtaZa, Severity.Error, Category.Failure, ex.ToString)
        End Try
        MyGLog.Add(Assembly.ValtaZa, Severity.Debug, Category.Debug, "End Function Session Disconnect")

        Disconnect = oResult

    End Function

    Private mvarEntryID As String
    Public ReadOnly Property EntryID() As String
        Get
            EntryID = mvarEntryID
        End Get
    End Property

    Private m_CentralServices As JalteVio.CaocCentralServices

    Public Property CentralServices() As JalteVio.CaocCentralServices
        Get
            CentralServices = m_CentralServices
        End Get
        Set(ByVal Value As JalteVio.CaocCentralServices)
            m_CentralServices = Value
        End Set
    End Property

    Private m_Supervision As Supervision.SupervisionManager
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property Supervision() As Supervision.SupervisionManager
        Get
            If m_Supervision Is Nothing Then
                m_Supervision = New Supervision.SupervisionManager
                ' The manager receives the central-services reference as it is at this moment;
                ' assigning CentralServices later does not reach a manager that already exists.
                m_Supervision.Session = Me
                m_Supervision.AocCentralServices = Me.m_CentralServices
            End If

            Return m_Supervision
        End Get
    End Property
End Class
