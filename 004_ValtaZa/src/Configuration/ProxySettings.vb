' Builds a System.Net.WebProxy from assembly settings when the object is constructed, and lets
' callers replace it later with an explicit address, port and optional login. The constructor runs
' Initialise, which reads the flags and the address and port, logs them, and then builds the proxy
' in one of three ways. SetProxyParameters stores its arguments in the fields, rebuilds the proxy
' when both address and port are set, and raises ProxyChange so listeners can read the new Proxy.
' Both methods catch any exception, log it as a warning and return False.
Option Explicit On

Imports System
Imports System.Data.SqlTypes
Imports ValtaZa.LanralinConst
Imports System.Configuration
Imports System.Net
Imports JalteVio
Imports TorviRen

Namespace Configuration
Public Class ProxySettings
    ''' <summary>
    ''' Stays Nothing if the customized branch is taken with an empty address, or if Initialise
    ''' throws before reaching an assignment.
    ''' </summary>
    Private m_Proxy As WebProxy
    Private m_strProxyAddress As String = String.Empty
    Private m_iProxyPort As Int32
    Private m_strProxyLogin As String = String.Empty
    Private m_strProxyPassword As String = String.Empty

    Public Sub New()
        Initialise()
    End Sub
    ReadOnly Property Proxy() As WebProxy
        Get
            Return m_Proxy
        End Get
    End Property

    ''' <summary>
    ''' The branch order gives usedefaultproxy precedence over usecustomizedproxy, and when neither
    ''' flag is set an empty WebProxy with no address is used. The constructor ignores the returned
    ''' Boolean.
    ''' </summary>
    Private Function Initialise() As Boolean
        Try
            Dim bAUTOPD As Boolean
            Dim bByPassLocal As Boolean
            Dim bProxy As Boolean
            Dim strProxyAddress As String

            Dim iProxyPort As Int32

            Dim appSettings As AssemblySettings
            appSettings = New AssemblySettings()

            MyGLog.Add(GProductId, Severity.Debug, trace, "Reading config file")

            ' The comparison is case-sensitive, so a setting of "True" reads as False.
            bAUTOPD = CType(appSettings.Item("usedefaultproxy"), String).Equals("true")
            bByPassLocal = CType(appSettings.Item("bypasslocal"), String).Equals("true")
            bProxy = CType(appSettings.Item("usecustomizedproxy"), String).Equals("true")
            strProxyAddress = CType(appSettings.Item("proxyaddress"), String)
            iProxyPort = 0
            ' Length is used as a Boolean, so any non-empty text is parsed. For example, "8080"
            ' gives 8080, while non-numeric text makes Convert.ToInt32 throw into the catch block.
            If CType(appSettings.Item("proxyport"), String).Length Then
                iProxyPort = Convert.ToInt32(CType(appSettings.Item("proxyport"), String))
            End If
            MyGLog.AddSeparator(GProductId, Severity.Debug, trace, "ProxySettings.Initialise")
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "", "Use Default Proxy", bAUTOPD.ToString)
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "", "ByPass Local Addr", bByPassLocal.ToString)
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "", "Customized Proxy", bProxy.ToString)
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "", "Proxy Address", strProxyAddress.ToString)
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "", "Proxy Port", iProxyPort.ToString)
            MyGLog.AddSeparatorEnd(GProductId, Severity.Debug, trace)
            If bAUTOPD Then
                ' Only the default proxy's Address is carried over, paired with the configured
                ' bypass flag.
                Dim defaultProxy As WebProxy = WebProxy.GetDefaultProxy()

                m_Proxy = New WebProxy(defaultProxy.Address, bByPassLocal)
            ElseIf bProxy Then
                Dim strProxyFull As String
                If strProxyAddress.Length = 0 Then
                    'internet connection without proxy
                Else
                    If iProxyPort > 0 Then
                        strProxyFull = "http://" & strProxyAddress & ":" & iProxyPort & "/"
                        m_Proxy = New WebProxy(strProxyFull, bByPassLocal)
                    Else
                        ' With no port, the address string is passed as it stands, so it must
                        ' already be in a form WebProxy accepts.
                        m_Proxy = New WebProxy(strProxyAddress, bByPassLocal)
                    End If
                End If
            Else
                m_Proxy = New WebProxy()
            End If

            Return True
        Catch exp As System.Exception
            MyGLog.Add(GProductId, Severity.Warning, ConstError, "Exception thown initialising proxy configuration:")
            MyGLog.Add(GProductId, Severity.Warning, ConstError, exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Raised only by SetProxyParameters, after m_Proxy has been replaced.
    ''' </summary>
    Public Event ProxyChange As EventHandler

    Public Function SetProxyParameters(ByVal strIPAddress As String, _
                                       ByVal iPort As Int32, ByVal strLogin As String, _
                                       ByVal strPassword As String) As Boolean
        Try
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "strIPAddress", "ip address", strIPAddress)
            MyGLog.AddParameter(GProductId, Severity.Debug, trace, context.Value, "iPort", "port", iPort.ToString)
            ' An empty address is rejected before any field is changed.
            If strIPAddress.Length = 0 Then
                MyGLog.Add(GProductId, Severity.Warning, trace, "The proxy name is not valid !")
                Return False
            End If

            m_strProxyAddress = strIPAddress
            m_iProxyPort = iPort
            m_strProxyLogin = strLogin
            m_strProxyPassword = strPassword

            ' When the port is 0, the values are stored but the proxy is not rebuilt and no event
            ' is raised, yet the method still returns True.
            If Not (m_strProxyAddress.Length = 0) And Not (m_iProxyPort = 0) Then

                ' This constructor takes no bypass flag, so the bypasslocal setting read by
                ' Initialise does not apply to the replacement proxy.
                m_Proxy = New WebProxy(m_strProxyAddress, m_iProxyPort)

                ' Credentials are attached only when a login is given, and an empty password is
                ' still passed along with it.
                If m_strProxyLogin.Length <> 0 Then

                    ' Create an instance of the NetworkCredential class by using the 
                    ' username and password required by the proxy server.
                    m_Proxy.Credentials = New NetworkCredential(m_strProxyLogin, m_strProxyPassword)
                End If

                RaiseEvent ProxyChange(Me, New EventArgs())
            End If
            Return True

        Catch exp As System.Exception
            MyGLog.Add(GProductId, Severity.Warning, ConstError, "Exception thown setting proxy configuration:")
            MyGLog.Add(GProductId, Severity.Warning, ConstError, exp.Message)
            Return False
        End Try
    End Function

End Class
End Namespace
