' Loads phone-line, provider and server connection settings from registry values, either at
' construction or whenever Initialize is called again. It keeps them in fields that callers read
' and override through plain properties. Each setting is fetched by building a cCSProperty from a
' key path and value name, calling ReadReg and taking RegValueData. The session id alone bypasses
' the cached fields: its property goes back to the registry on every get and set, so it reflects
' changes made elsewhere. Exactly one line is modelled.
Option Explicit On

Imports Microsoft.Win32
Imports AberNet4


''' <summary>
''' Marked ComVisible(False), so COM clients do not see this class, while Attachment in the same
''' assembly is exposed to them.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class AocConfig

    Public Event PropertyChange(ByVal iProperty As Integer, ByVal value As Integer)

    ''' <summary>
    ''' Key path shared by the switch-name lookup; the preference key below holds the preferred line
    ''' name, and the session id value name is used only by CurrentCSSessionId.
    ''' </summary>
    Private Const TSP_TSPI_CSTA_KEY As String = "Software\Lormevan\TSpi_CSTA"
    Private Const AOC_ValtaZa_PREFERENCE_KEY As String = "Software\Lormevan\4902\ValtaZa\Preference"
    Private Const CONFIG_CS_SESSION_ID As String = "CSSessionID"

    Private m_iAssociatedLine As Integer
    Private m_iPreferredLine As Integer
    Private m_iPreferredProvider As Integer
    Private m_LineName As String
    Private m_LineAddress As String
    Private m_ProviderSwitchInfo As String
    Private m_PreferredLineName As String
    Private m_login As String
    Private m_password As String
    Private m_CSIPAddress As String
    Private m_CSPort As String
    ''' <summary>
    ''' Holds the last session id read or written through CurrentCSSessionId; no other member
    ''' touches it.
    ''' </summary>
    Private m_CurrentCSSessionId As String

    Public Sub New()
        Call Initialize()
    End Sub

    ''' <summary>
    ''' Rereads every setting, so calling it again discards any values assigned through the setters
    ''' since the last load, and AssociatedLine is reset as well.
    ''' </summary>
    Public Sub Initialize()
        Dim regUserName As cCSProperty
        Dim regUserPwd As cCSProperty
        Dim regSwitchName As cCSProperty
        Dim regPrefLineName As cCSProperty
        Dim regln As cCSProperty
        Dim regCSIPAddress As cCSProperty
        Dim regCSPort As cCSProperty
        regUserName = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", "CSLogin", False)
        regUserPwd = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", "MBPKEY", False)
        regSwitchName = New cCSProperty(TSP_TSPI_CSTA_KEY, "SwitchName", False)
        regPrefLineName = New cCSProperty(AOC_ValtaZa_PREFERENCE_KEY, "Preferred Line", False)
        regln = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", "CurrentEDN", False)
        regCSIPAddress = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", "CSIpAddress", False)
        regCSPort = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", "CSPort", False)

        regUserName.ReadReg()
        UserLogin = regUserName.RegValueData
        regUserPwd.ReadReg()
        UserPassword = regUserPwd.RegValueData

        regSwitchName.ReadReg()
        ProviderSwitchInfo = regSwitchName.RegValueData
        regPrefLineName.ReadReg()
        PreferredLineName = regPrefLineName.RegValueData
        ' The current line name starts out equal to the preferred one; the two differ only if a
        ' caller sets LineName afterwards.
        LineName = PreferredLineName

        ' PreferredLine is derived from the name: an empty "Preferred Line" value gives -1, and
        ' any non-empty name such as "Desk" gives 1, which matches the single line reported by
        ' LineCount.
        If PreferredLineName.Length = 0 Then
            PreferredLine = -1
        Else
            PreferredLine = 1
        End If

        regln.ReadReg()
        LineAddress = regln.RegValueData

        regCSIPAddress.ReadReg()
        CSIPAddress = regCSIPAddress.RegValueData
        regCSPort.ReadReg()
        CSPort = regCSPort.RegValueData

        ' No line is associated after loading; -1 is the same marker used above for a missing
        ' preferred line.
        AssociatedLine = -1
    End Sub

    Public Sub Terminate()
    End Sub

    ''' <summary>
    ''' Fixed at 1; no setting changes the number of lines.
    ''' </summary>
    Public ReadOnly Property LineCount() As Integer
        Get
            Return 1
        End Get
    End Property

    Public Property AssociatedLine() As Integer
        Get
            Return m_iAssociatedLine
        End Get
        Set(ByVal Value As Integer)
            m_iAssociatedLine = Value
        End Set
    End Property

    Public Property PreferredLine() As Integer
        Get
            Return m_iPreferredLine
        End Get
        Set(ByVal Value As Integer)
            m_iPreferredLine = Value
        End Set
    End Property

    Public Property PreferredProvider() As Integer
        Get
            Return m_iPreferredProvider
        End Get
        Set(ByVal Value As Integer)
            m_iPreferredProvider = Value
        End Set
    End Property

    Public Property LineName() As String
        Get
            Return m_LineName
        End Get
        Set(ByVal Value As String)
            m_LineName = Value
        End Set
    End Property

    Public Property LineAddress() As String
        Get
            Return m_LineAddress
        End Get
        Set(ByVal Value As String)
            m_LineAddress = Value
        End Set
    End Property

    Public Property ProviderSwitchInfo() As String
        Get
            Return m_ProviderSwitchInfo
        End Get
        Set(ByVal Value As String)
            m_ProviderSwitchInfo = Value
        End Set
    End Property

    Public Property PreferredLineName() As String
        Get
            Return m_PreferredLineName
        End Get
        Set(ByVal Value As String)
            m_PreferredLineName = Value
        End Set
    End Property

    Public Sub LineConfig(ByVal iLine As Integer)
    End Sub

    Public Sub LineRulesConfig(ByVal iLine As Integer)
    End Sub

    Public Property UserLogin() As String
        Get
            Return m_login
        End Get
        Set(ByVal value As String)
            m_login = value
        End Set
    End Property

    Public Property UserPassword() As String
        Get
            Return m_password
        End Get
        Set(ByVal value As String)
            m_password = value
        End Set
    End Property

    Public Property CSIPAddress() As String
        Get
            Return m_CSIPAddress
        End Get
        Set(ByVal value As String)
            m_CSIPAddress = value
        End Set
    End Property

    Public Property CSPort() As String
        Get
            Return m_CSPort
        End Get
        Set(ByVal value As String)
            m_CSPort = value
        End Set
    End Property

    Public Property CurrentCSSessionId() As String
        Get
            ' Reads the stored value on every get rather than trusting the field, so a session id
            ' written by another instance or process is seen; the field is refreshed as a side
            ' effect.
            Dim regCSSessionId As cCSProperty
            regCSSessionId = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", CONFIG_CS_SESSION_ID, False)
            regCSSessionId.ReadReg()
            m_CurrentCSSessionId = regCSSessionId.RegValueData
            Return m_CurrentCSSessionId
        End Get
        Set(ByVal value As String)
            Dim regCSSessionId As cCSProperty
            regCSSessionId = New cCSProperty("Software\Lormevan\4902\AOCPhone\Settings", CONFIG_CS_SESSION_ID, False)
            ' Compares with the stored value first so an unchanged id causes no write: with "A"
            ' stored, assigning "A" returns without saving, while assigning "B" updates the field
            ' and calls SaveReg.
            regCSSessionId.ReadReg()
            If Not (regCSSessionId.RegValueData = value) Then
                regCSSessionId.RegValueData = value
                m_CurrentCSSessionId = value
                regCSSessionId.SaveReg()
            Else
                Return
            End If
        End Set
    End Property
End Class
