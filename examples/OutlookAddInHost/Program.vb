Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Tools.Outlook

' The mail client's part for add-in 013, with the host stand-in: contact folders with contacts,
' start the add-in, add, change and remove a contact, shut down; then the cache is printed.
Module Program

    Sub Main()
        Dim App As New Microsoft.Office.Interop.Outlook.Application
        ' The default contacts folder gets three contacts and a Suppliers subfolder gets a fourth,
        ' so the add-in has more than one contact folder to scan.
        Dim Contacts As MAPIFolder = App.Session.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
        AddContact(Contacts, "Ann Lee", "Lee & Co", "+33 1 23 45 67 89")
        ' Bob Stone and Carl Moss are kept so that, after start-up, one can be changed and the
        ' other deleted.
        Dim Changed As ContactItem = AddContact(Contacts, "Bob Stone", "", "4021")
        Dim Removed As ContactItem = AddContact(Contacts, "Carl Moss", "Moss SA", "4022")
        AddContact(Contacts.Folders.Add("Suppliers", OlDefaultFolders.olFolderContacts), "Dana Field", "Field Ltd", "+44 20 7946 0000")

        Dim Runtime As New AddInRuntime(App)
        Dim AddIn As New PIMOutlookAddin.OutlookAddIn(Runtime, Runtime)
        Runtime.Start(AddIn)
        ' The add-in fills its cache from a timer of the host's message loop; it clears the flag when done.
        Do While Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Lormevan\4902\Popup", "SynchroInProgress", "0") = "1"
            ' Pumping messages lets the host's timer run the add-in's synchronisation; the default
            ' "0" ends the wait at once when the value is absent.
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop
        Print("after start-up")

        ' Eve Hart and the two edits below happen after start-up, so the cache can learn of them
        ' only through the watched folders' add, change and remove events.
        AddContact(Contacts, "Eve Hart", "", "4023")
        Changed.BusinessTelephoneNumber = "4031"
        Changed.Save()
        Removed.Delete()
        Print("after adding Eve Hart, changing Bob Stone's number and removing Carl Moss")

        ' The add-in's own shutdown step runs before the runtime shuts it down.
        AddIn.OnBeginShutdown()
        Runtime.Shutdown(AddIn)
    End Sub

    ''' <summary>
    ''' Items.Add with no type creates an item of the folder's default type, which is a contact in a
    ''' contacts folder; Save stores it so it appears in the folder's items.
    ''' </summary>
    Function AddContact(ByVal Folder As MAPIFolder, ByVal Name As String, ByVal Company As String, ByVal Phone As String) As ContactItem
        Dim Contact As ContactItem = Folder.Items.Add()
        Contact.FullName = Name
        Contact.CompanyName = Company
        Contact.BusinessTelephoneNumber = Phone
        Contact.Save()
        Return Contact
    End Function

    Sub Print(ByVal Title As String)
        Console.WriteLine("Cache (TContact) " & Title & ":")
        ' Reads through the same data source, connec00, that the add-in writes its cache to;
        ' ordering by FullName makes both printouts comparable.
        Using Connection As New Odbc.OdbcConnection("DSN=connec00;UID=admin;PWD=;")
            Connection.Open()
            Using Reader As Odbc.OdbcDataReader = New Odbc.OdbcCommand("SELECT FullName, CompanyName, BusinessTelephoneNumber FROM TContact ORDER BY FullName", Connection).ExecuteReader()
                Do While Reader.Read()
                    Console.WriteLine("  " & Reader.GetString(0) & " | " & Reader.GetString(1) & " | " & Reader.GetString(2))
                Loop
            End Using
        End Using
    End Sub

End Module
