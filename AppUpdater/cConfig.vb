''' <summary>
''' The online update settings, kept in the registry beside the client's other settings. The
''' proxy is the one almeVel's downloads use (almeVel.ProxySettings).
''' </summary>
Public Class cConfig

    Private Const SETTINGS_KEY As String = "Software\Lormevan\4902\AOCPhone\Settings"

    ''' <summary>The folder the packages are downloaded to.</summary>
    Public Shared Property UpdatesDirectory As String
        Get
            Return cUtile.GetValue(SETTINGS_KEY, "OnlineUpdateDirectory")
        End Get
        Set(ByVal value As String)
            cUtile.SetValue(SETTINGS_KEY, "OnlineUpdateDirectory", value)
        End Set
    End Property

    ''' <summary>The address of the update and registration web service.</summary>
    Public Shared ReadOnly Property URL As String
        Get
            Return cUtile.GetValue(SETTINGS_KEY, "OnlineUpdateURL")
        End Get
    End Property

    ''' <summary>The web service's time-out in milliseconds; 0 when not set.</summary>
    Public Shared ReadOnly Property WebServiceTimeOut As Integer
        Get
            Return CInt(Val(cUtile.GetValue(SETTINGS_KEY, "OnlineUpdateTimeOut")))
        End Get
    End Property

    Public Shared ReadOnly Property Proxy As IWebProxy
        Get
            Return New almeVel.ProxySettings().Proxy
        End Get
    End Property

    Public Shared Function GetCredential(ByVal sUser As String, ByVal sPassword As String) As ICredentials
        Return New NetworkCredential(sUser, sPassword)
    End Function

End Class
