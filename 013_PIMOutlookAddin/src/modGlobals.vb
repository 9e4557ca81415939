Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' What the add-in's files share: the registry helpers, the connection to the cache and the
''' Outlook objects it walks, and the contact folders chosen for the popup.
''' </summary>
Module modGlobals

    Public Structure PstFile
        Public StoreID As String
        ''' <summary>The store's Index in table TStoreID.</summary>
        Public Index As String
    End Structure

    Public ReadOnly HKEY_CURRENT_USER As RegistryKey = Registry.CurrentUser
    Public ReadOnly HKEY_LOCAL_MACHINE As RegistryKey = Registry.LocalMachine

    Private Const PopupKey As String = "Software\Lormevan\4902\Popup"
    Private Const FolderKey As String = "Software\Lormevan\4902\Popup\drvout00folder"

    Public strPIMphonyCompleteName As String
    Public strPIMphonyShortName As String

    ''' <summary>The stores known to the cache, from 1 to 100; an empty StoreID marks a free slot.</summary>
    Public gPstFiles(100) As PstFile
    Public gstrPersPSTStoreID As String
    Public ContactFoldersNb As Integer
    ''' <summary>Set by GetContactFoldersSelected when no contact folder is chosen: all of them count.</summary>
    Public AllFoldersSelected As Boolean
    Private gFoldersSelected() As String = {}

    Public gDataCache As DataCache
    Public gFirstTime As Boolean
    ''' <summary>The cache's rows as last read from the database.</summary>
    Public mvarRecord As DataTable
    ''' <summary>The rows the selected contact folders imply, as last read from them.</summary>
    Public gRecords As List(Of String())

    Public gNameSpace As Outlook.NameSpace
    Public Pst As Outlook.Folders
    Public myOlFolders As Outlook.Folders
    Public MyFolder As Outlook.MAPIFolder

    Private mcnODBC As Odbc.OdbcConnection
    Private mobjFLog As frmLog

    ''' <summary>The connection to the cache (data source connec00); a new one once it was released.</summary>
    Public Property cnODBC As Odbc.OdbcConnection
        Get
            If mcnODBC Is Nothing Then mcnODBC = New Odbc.OdbcConnection
            Return mcnODBC
        End Get
        Set(ByVal value As Odbc.OdbcConnection)
            mcnODBC = value
        End Set
    End Property

    ''' <summary>Developper mode: the value Developper of the Popup key is "1".</summary>
    Public ReadOnly Property gDevelopper As Boolean
        Get
            Return GetKeyValue(HKEY_CURRENT_USER, PopupKey, "Developper") = "1"
        End Get
    End Property

    Public ReadOnly Property objFLog As frmLog
        Get
            If mobjFLog Is Nothing Then mobjFLog = New frmLog
            Return mobjFLog
        End Get
    End Property

    ''' <summary>The value as a string, or "" when the key or the value is missing.</summary>
    Public Function GetKeyValue(ByVal Hive As RegistryKey, ByVal Key As String, ByVal Name As String) As String
        Using SubKey As RegistryKey = Hive.OpenSubKey(Key)
            If SubKey Is Nothing Then Return ""
            Return CStr(SubKey.GetValue(Name, ""))
        End Using
    End Function

    Public Sub UpdateKey(ByVal Hive As RegistryKey, ByVal Key As String, ByVal Name As String, ByVal Value As String)
        Using SubKey As RegistryKey = Hive.CreateSubKey(Key)
            SubKey.SetValue(Name, Value)
        End Using
    End Sub

    ''' <summary>The add-in stays idle when the client is set to another PIM (value PIM of the Popup key).</summary>
    Public Function StopAddin() As Boolean
        Dim PIM As String = GetKeyValue(HKEY_CURRENT_USER, PopupKey, "PIM")
        Return PIM.Length > 0 AndAlso PIM <> "Outlook"
    End Function

    ''' <summary>The folder of the cache's database, created when missing.</summary>
    Public Function DataPath() As String
        Dim Path As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Lormevan", "4902")
        System.IO.Directory.CreateDirectory(Path)
        Return Path
    End Function

    Public Function DecodeAPIErrors(ByVal ErrorCode As Long) As String
        Return New System.ComponentModel.Win32Exception(CInt(ErrorCode)).Message
    End Function

    ''' <summary>
    ''' The contact folders chosen for the popup: the FolderPath of each, separated by ";", in the
    ''' value ContactFolders of the drvout00folder key.
    ''' </summary>
    Public Function isFolderConfigured() As Boolean
        Return GetKeyValue(HKEY_CURRENT_USER, FolderKey, "ContactFolders").Length > 0
    End Function

    Public Sub GetContactFoldersSelected()
        gFoldersSelected = GetKeyValue(HKEY_CURRENT_USER, FolderKey, "ContactFolders").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        AllFoldersSelected = gFoldersSelected.Length = 0
    End Sub

    Public Function IsContactFolderSelected(ByVal Folder As Outlook.MAPIFolder) As Boolean
        Return AllFoldersSelected OrElse Array.IndexOf(gFoldersSelected, Folder.FolderPath) >= 0
    End Function

    ''' <summary>The number of stores scanned: no more than gPstFiles holds.</summary>
    Public Function LimitPstNumber(ByVal Count As Integer) As Integer
        Return Math.Min(Count, gPstFiles.Length - 1)
    End Function

End Module
