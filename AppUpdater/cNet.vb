''' <summary>
''' The connection to the update and registration web service, shared by its callers: address,
''' proxy, proxy login and time-out, and the service proxy built from them.
''' </summary>
Public Class cNet

    Public Shared myURL As String
    Public Shared myProxy As IWebProxy
    ''' <summary>Milliseconds.</summary>
    Public Shared myReqTimeOut As Integer = 100000
    ''' <summary>The proxy login, once the proxy asked for one.</summary>
    Public Shared myCredential As ICredentials

    Protected mvarUpdateServicesObj As UpdateServices

    ''' <summary>
    ''' Builds the service proxy from the shared settings, so a login given since the last call is
    ''' used. Throws NET_NO_CONFIGURED_URL when no address is set.
    ''' </summary>
    Protected Sub InitWebService()
        If String.IsNullOrEmpty(myURL) Then
            Throw New cAppUpdaterException(cAppUpdaterException.NET_NO_CONFIGURED_URL)
        End If
        mvarUpdateServicesObj = New UpdateServices()
        mvarUpdateServicesObj.Url = myURL
        mvarUpdateServicesObj.Timeout = myReqTimeOut
        If myProxy IsNot Nothing Then
            If myCredential IsNot Nothing Then myProxy.Credentials = myCredential
            mvarUpdateServicesObj.Proxy = myProxy
        End If
    End Sub

End Class
