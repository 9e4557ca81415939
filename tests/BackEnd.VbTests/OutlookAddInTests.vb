Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Tools.Outlook
Imports Microsoft.Win32

''' <summary>
''' P1: the add-in's contact cache, with the host stand-in (stubs/AddInHost) and the data source
''' connec00 through unixODBC (README). Each test starts from a new cache (ConfigChanged = "1").
''' </summary>
Public Class OutlookAddInTests

    ''' <summary>
    ''' Under this key, SynchroInProgress is polled during start-up, and the drvout00folder subkey
    ''' holds ConfigChanged and ContactFolders.
    ''' </summary>
    Private Const Popup As String = "HKEY_CURRENT_USER\Software\Lormevan\4902\Popup"
    ''' <summary>
    ''' Its last write time tells whether a start-up rewrote the cache.
    ''' </summary>
    Private Shared ReadOnly CacheFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Lormevan", "4902", "connec00.mdb")

    Private ReadOnly App As New Microsoft.Office.Interop.Outlook.Application
    Private ReadOnly Runtime As New AddInRuntime(App)
    Private ReadOnly Contacts As MAPIFolder = App.Session.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets its own application and Suppliers
    ''' subfolder.
    ''' </summary>
    Private ReadOnly Suppliers As MAPIFolder = Contacts.Folders.Add("Suppliers", OlDefaultFolders.olFolderContacts)

    Public Sub New()
        ' An installed 64-bit client, so that the cache's version stays the same from one start to the next.
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Office\15.0\Outlook", "Bitness", "x64")
        Registry.SetValue(Popup & "\drvout00folder", "ConfigChanged", "1")
        ' Empty means no folder is selected; the first test expects both contact folders cached
        ' then.
        Registry.SetValue(Popup & "\drvout00folder", "ContactFolders", "")
    End Sub

    Private Shared Function AddContact(folder As MAPIFolder, name As String, phone As String) As ContactItem
        Dim contact = folder.Items.Add()
        contact.FullName = name
        contact.BusinessTelephoneNumber = phone
        contact.Save()
        Return contact
    End Function

    ''' <summary>Starts the add-in and runs the host's message loop until the add-in clears its synchro flag.</summary>
    Private Function StartAddIn() As PIMOutlookAddin.OutlookAddIn
        Dim addIn As New PIMOutlookAddin.OutlookAddIn(Runtime, Runtime)
        Runtime.Start(addIn)
        Dim deadline = DateTime.Now.AddSeconds(30)
        ' A missing flag counts as "0" here; DoEvents lets work the add-in posted to the host's
        ' loop run.
        Do While CStr(Registry.GetValue(Popup, "SynchroInProgress", "0")) = "1" AndAlso DateTime.Now < deadline
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Unlike the loop, a missing value fails here, so the add-in must have written "0".
        Assert.Equal("0", Registry.GetValue(Popup, "SynchroInProgress", ""))
        Return addIn
    End Function

    Private Sub ShutDown(addIn As PIMOutlookAddin.OutlookAddIn)
        ' The add-in's own shutdown runs before the runtime removes it.
        addIn.OnBeginShutdown()
        Runtime.Shutdown(addIn)
    End Sub

    Private Shared Function Cache() As String()
        Dim rows As New List(Of String)
        Using connection As New Data.Odbc.OdbcConnection("DSN=connec00;UID=admin;PWD=;")
            connection.Open()
            ' Rows become "name phone", sorted by FullName so the expected arrays have a fixed
            ' order.
            Using reader = New Data.Odbc.OdbcCommand("SELECT FullName, BusinessTelephoneNumber FROM TContact ORDER BY FullName", connection).ExecuteReader()
                Do While reader.Read()
                    rows.Add(reader.GetString(0) & " " & reader.GetString(1))
                Loop
            End Using
        End Using
        Return rows.ToArray()
    End Function

    <Fact>
    Public Sub StartUpFillsTheCacheFromTheContactFolders()
        AddContact(Contacts, "Ann Lee", "4021")
        AddContact(Suppliers, "Dana Field", "4022")
        ' An item in the Inbox, not a contact folder, must stay out of the cache.
        App.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox).Items.Add().Save()
        ShutDown(StartAddIn())
        Assert.Equal({"Ann Lee 4021", "Dana Field 4022"}, Cache())
    End Sub

    <Fact>
    Public Sub OnlyTheSelectedContactFolderIsCachedAndWatched()
        AddContact(Contacts, "Ann Lee", "4021")
        AddContact(Suppliers, "Dana Field", "4022")
        ' With Suppliers selected, Contacts is skipped both at start-up and for later additions
        ' such as Bob Stone.
        Registry.SetValue(Popup & "\drvout00folder", "ContactFolders", Suppliers.FolderPath)
        Dim addIn = StartAddIn()
        AddContact(Contacts, "Bob Stone", "4023")
        AddContact(Suppliers, "Eve Hart", "4024")
        ShutDown(addIn)
        Assert.Equal({"Dana Field 4022", "Eve Hart 4024"}, Cache())
    End Sub

    <Fact>
    Public Sub AddedChangedAndRemovedContactsShowInTheCache()
        Dim changed = AddContact(Suppliers, "Bob Stone", "4021")
        Dim removed = AddContact(Suppliers, "Carl Moss", "4022")
        Dim addIn = StartAddIn()
        AddContact(Contacts, "Ann Lee", "4023")
        ' Read while the add-in runs and without pumping messages, so each add, change and delete
        ' must reach the cache at once.
        Assert.Equal({"Ann Lee 4023", "Bob Stone 4021", "Carl Moss 4022"}, Cache())
        changed.BusinessTelephoneNumber = "4031"
        changed.Save()
        Assert.Equal({"Ann Lee 4023", "Bob Stone 4031", "Carl Moss 4022"}, Cache())
        removed.Delete()
        Assert.Equal({"Ann Lee 4023", "Bob Stone 4031"}, Cache())
        ShutDown(addIn)
    End Sub

    <Fact>
    Public Sub ASecondStartUpKeepsTheCacheOfAnUnchangedStoreAndUpdatesAChangedOne()
        Dim contact = AddContact(Contacts, "Ann Lee", "4021")
        ShutDown(StartAddIn())
        Dim written = File.GetLastWriteTimeUtc(CacheFile)
        ' The pause makes a rewrite show as a newer last write time; an equal time means the
        ' second start kept the file.
        Threading.Thread.Sleep(20)
        ShutDown(StartAddIn())
        Assert.Equal(written, File.GetLastWriteTimeUtc(CacheFile))
        Assert.Equal({"Ann Lee 4021"}, Cache())

        ' Changed while the add-in was shut down: the next start-up brings the cache up to date.
        contact.BusinessTelephoneNumber = "4031"
        contact.Save()
        ShutDown(StartAddIn())
        Assert.Equal({"Ann Lee 4031"}, Cache())
    End Sub

End Class
