''' <summary>
''' Asks for the proxy's login when the proxy requires one. ckrmind asks to keep the login for the
''' next time.
''' </summary>
Public Class frmpwd
    Inherits Form

    ''' <summary>
    ''' Public, so that the caller can read the login, the password and the Remember choice after
    ''' the dialog closes.
    ''' </summary>
    Public txtlogin As New TextBox With {.Location = New Point(100, 12), .Width = 180}
    Public txtpwd As New TextBox With {.Location = New Point(100, 40), .Width = 180, .UseSystemPasswordChar = True}
    Public ckrmind As New CheckBox With {.Location = New Point(100, 68), .AutoSize = True, .Text = "Remember"}

    Public Sub New()
        ' Each button's DialogResult closes the modal dialog and becomes the value ShowDialog
        ' returns, so neither button needs a Click handler.
        Dim cmdOK As New Button With {.Location = New Point(124, 100), .Text = "OK", .DialogResult = DialogResult.OK}
        Dim cmdCancel As New Button With {.Location = New Point(205, 100), .Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {
            New Label With {.Location = New Point(12, 15), .AutoSize = True, .Text = "Proxy login:"},
            New Label With {.Location = New Point(12, 43), .AutoSize = True, .Text = "Password:"},
            txtlogin, txtpwd, ckrmind, cmdOK, cmdCancel})
        ' Enter answers OK and Escape answers Cancel while the focus is in either text box.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ClientSize = New Size(292, 135)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        Text = cCustomPIMphony.AppTitle
    End Sub

End Class
