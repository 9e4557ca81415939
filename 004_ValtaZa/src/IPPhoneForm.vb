' Partial form whose constructor only runs InitializeComponent to set up its controls.
Partial Public Class IPPhoneForm

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
