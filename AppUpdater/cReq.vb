Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Base of the requests sent to the web service: they carry the installation's identifier
''' (GUID, made once and kept in the registry) and its MD5 hash in Base64 (HashGUID).
''' </summary>
Public Class cReq

    ''' <summary>While True, the callers send no request.</summary>
    Public Shared Init As Boolean = False

    Protected mvarGUID As String
    Protected mvarHashGUID As String

    Private Const SETTINGS_KEY As String = "Software\Lormevan\4902\AOCPhone\Settings"

    Public Sub New()
        mvarGUID = cUtile.GetValue(SETTINGS_KEY, "OnlineUpdateGUID")
        If mvarGUID = "" Then
            mvarGUID = Guid.NewGuid().ToString()
            cUtile.SetValue(SETTINGS_KEY, "OnlineUpdateGUID", mvarGUID)
        End If
        Using md5 As New MD5CryptoServiceProvider
            mvarHashGUID = Convert.ToBase64String(md5.ComputeHash(Encoding.UTF8.GetBytes(mvarGUID)))
        End Using
    End Sub

End Class
