''' <summary>
''' What the dialogs take from the installed product: its names (TorviRen.Application), icon,
''' update folders, operator and the localizer of their texts.
''' </summary>
Public Class cCustomPIMphony

    Private Const SETTINGS_KEY As String = "Software\Lormevan\4902\AOCPhone\Settings"
    Private Shared ReadOnly mvarApplication As New TorviRen.Application

    ''' <summary>
    ''' The texts' localizer, the client's own (vellaTra's, in the language the settings choose):
    ''' "id=default" strings, the default text where no resource has the id.
    ''' </summary>
    Public Shared ReadOnly Property localizer As cLocalize
        Get
            Return vellaTra.cLocalizeBlf.Localizer
        End Get
    End Property

    ''' <summary>The dialogs' caption.</summary>
    Public Shared AppTitle As String = mvarApplication.CompleteName

    Public Shared ReadOnly Property ShortName As String
        Get
            Return mvarApplication.ShortName
        End Get
    End Property

    ''' <summary>The icon installed beside the program; Nothing (the default icon) when there is none.</summary>
    Public Shared ReadOnly Property AppIcon As Icon
        Get
            Dim sFile As String = Path.Combine(mvarApplication.Path, "appli.ico")
            If File.Exists(sFile) Then Return New Icon(sFile)
            Return Nothing
        End Get
    End Property

    ''' <summary>The former default update folder, inside the installation folder.</summary>
    Public Shared ReadOnly Property AppDefaultUpdatePath As String
        Get
            Return Path.Combine(mvarApplication.Path, "Updates")
        End Get
    End Property

    ''' <summary>The default update folder, in the user's local application data.</summary>
    Public Shared ReadOnly Property AppNewDefaultUpdatePath As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), ShortName, "Updates")
        End Get
    End Property

    ''' <summary>The operator of the web service: the company of the product.</summary>
    Public Shared ReadOnly Property AppOperName As String
        Get
            Return My.Application.Info.CompanyName
        End Get
    End Property

    ''' <summary>The address of the operator's privacy policy (setting RegisterPolicyURL).</summary>
    Public Shared ReadOnly Property AppOperURLPolicy As String
        Get
            Return cUtile.GetValue(SETTINGS_KEY, "RegisterPolicyURL")
        End Get
    End Property

End Class
