''' <summary>
''' The add-in and the factory the runtime handed it, set by OutlookAddIn.Designer.vb.
''' </summary>
Friend NotInheritable Class Globals

    Private Sub New()
    End Sub

    Friend Shared Property Factory As Microsoft.Office.Tools.Outlook.Factory

    Friend Shared Property OutlookAddIn As OutlookAddIn

End Class
