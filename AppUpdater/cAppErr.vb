''' <summary>The errors shown to the user.</summary>
Public Class cAppErr

    Public Shared Sub showErr(ByVal sMsg As String)
        MessageBox.Show(sMsg, cCustomPIMphony.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>The text for the user of an error: a web error says its kind too.</summary>
    Public Shared Function GetErrMsg(ByVal ex As Exception) As String
        If TypeOf ex Is WebException Then
            Return ex.Message & " (" & CType(ex, WebException).Status.ToString() & ")"
        End If
        Return ex.Message
    End Function

End Class
