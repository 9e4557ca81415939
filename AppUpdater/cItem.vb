''' <summary>An entry of a list: the text shown, and the code that is stored and sent.</summary>
Public Class cItem

    Private ReadOnly mvarText As String
    Public ReadOnly Property Code As String

    Public Sub New(ByVal sText As String, ByVal sCode As String)
        mvarText = sText
        Code = sCode
    End Sub

    Public Overrides Function ToString() As String
        Return mvarText
    End Function

End Class
