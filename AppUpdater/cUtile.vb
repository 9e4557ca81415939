''' <summary>
''' Values of the current user's registry under a full key path, such as
''' Software\Lormevan\4902\AOCPhone\Settings, read and written through aocutils.CRegSettings.
''' A missing value reads as ""; writing "" deletes the value.
''' </summary>
Public Class cUtile

    Public Shared Function GetValue(ByVal sKey As String, ByVal sName As String) As String
        Dim parts() As String = sKey.Split(New Char() {"\"c}, 4)
        Return Settings(parts).GetSetting(parts(3), sName)
    End Function

    Public Shared Sub SetValue(ByVal sKey As String, ByVal sName As String, ByVal sValue As String)
        Dim parts() As String = sKey.Split(New Char() {"\"c}, 4)
        Settings(parts).SaveSetting(parts(3), sName, sValue)
    End Sub

    ''' <summary>
    ''' A secret such as a password, stored encrypted for the current user (ProtectedData); a value
    ''' that does not decrypt, such as one saved in plain text before, reads as "".
    ''' </summary>
    Public Shared Function GetProtectedValue(ByVal sKey As String, ByVal sName As String) As String
        Try
            Return System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(GetValue(sKey, sName)), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As FormatException
            Return ""
        Catch ex As CryptographicException
            Return ""
        End Try
    End Function

    Public Shared Sub SetProtectedValue(ByVal sKey As String, ByVal sName As String, ByVal sValue As String)
        SetValue(sKey, sName, Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(sValue), Nothing, DataProtectionScope.CurrentUser)))
    End Sub

    ' CRegSettings addresses MSubKey\Company\AppName\Section: the first three parts of the path
    ' and the rest.
    Private Shared Function Settings(ByVal parts() As String) As aocutils.CRegSettings
        Dim reg As New aocutils.CRegSettings
        reg.MSubKey = parts(0)
        reg.Company = parts(1)
        reg.AppName = parts(2)
        Return reg
    End Function

End Class
