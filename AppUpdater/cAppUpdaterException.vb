''' <summary>An error of the online update or the registration, with its code.</summary>
Public Class cAppUpdaterException
    Inherits Exception

    ''' <summary>The user gave up (cancelled the proxy login).</summary>
    Public Const APP_EXIT As Integer = 1
    ''' <summary>No address of the web service is set.</summary>
    Public Const NET_NO_CONFIGURED_URL As Integer = 2

    ''' <summary>The category of the traces of general errors.</summary>
    Public Const APP_GENERAL_STRING As String = "[APP GENERAL] "

    Public ReadOnly errCode As Integer

    Public Sub New(ByVal iCode As Integer)
        MyBase.New(GetMessage(iCode))
        errCode = iCode
    End Sub

    Private Shared Function GetMessage(ByVal iCode As Integer) As String
        Select Case iCode
            Case APP_EXIT
                Return "Cancelled by the user."
            Case NET_NO_CONFIGURED_URL
                Return "The address of the update server is not configured."
            Case Else
                Return "Error " & iCode
        End Select
    End Function

End Class
