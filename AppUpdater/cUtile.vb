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
