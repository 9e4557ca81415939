Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' The contact cache the call popup reads, in the data source connec00 (through cnODBC): table
''' TContact holds one row a contact of the selected contact folders, table TStoreID the open
''' stores, each with the Index the database gives it.
''' </summary>
Public Class DataCache

    Private Const Columns As String = "EntryID, FullName, CompanyName, BusinessTelephoneNumber, HomeTelephoneNumber, MobileTelephoneNumber"
    Private Const InsertContact As String = "INSERT INTO TContact (" & Columns & ") VALUES (?, ?, ?, ?, ?, ?)"

    Private Transaction As Odbc.OdbcTransaction

    ''' <summary>Creates the tables of a new database, then fills them from the store and its folders.</summary>
    Public Sub CreateCache()
        If cnODBC.State = ConnectionState.Closed Then
            cnODBC.ConnectionString = "DSN=connec00;UID=admin;PWD=;"
            cnODBC.Open()
        End If
        Execute("CREATE TABLE TStoreID (StoreID VARCHAR(255), [Index] INTEGER PRIMARY KEY)")
        Execute("CREATE TABLE TContact (EntryID VARCHAR(255), FullName VARCHAR(255), CompanyName VARCHAR(255), BusinessTelephoneNumber VARCHAR(64), HomeTelephoneNumber VARCHAR(64), MobileTelephoneNumber VARCHAR(64))")
        RefreshPst()
        CheckAndDoUpdate(True)
    End Sub

    ''' <summary>Adds the open stores that TStoreID lacks, then loads its rows into gPstFiles.</summary>
    Public Sub RefreshPst()
        Dim Known As New List(Of String)
        For Each Row As DataRow In ReadTable("SELECT StoreID FROM TStoreID").Rows
            Known.Add(CStr(Row(0)))
        Next
        Dim Stores As Outlook.Folders = Globals.OutlookAddIn.Application.Session.Folders
        For I As Integer = 1 To LimitPstNumber(Stores.Count)
            If Not Known.Contains(Stores(I).StoreID) Then
                Execute("INSERT INTO TStoreID (StoreID) VALUES (?)", Stores(I).StoreID)
                Known.Add(Stores(I).StoreID)
            End If
        Next
        gPstFiles = New PstFile(100) {}
        Dim Rows As DataRowCollection = ReadTable("SELECT StoreID, [Index] FROM TStoreID ORDER BY [Index]").Rows
        For N As Integer = 1 To Math.Min(Rows.Count, 100)
            gPstFiles(N).StoreID = CStr(Rows(N - 1)(0))
            gPstFiles(N).Index = Convert.ToString(Rows(N - 1)(1))
        Next
    End Sub

    ''' <summary>
    ''' Compares the cache with the contacts the selected folders hold now, and returns whether
    ''' they differ; where they do and DoUpdate is set, the cache is filled again from the folders.
    ''' </summary>
    Public Function CheckAndDoUpdate(ByVal DoUpdate As Boolean) As Boolean
        gRecords = New List(Of String())
        For Each Folder As Outlook.MAPIFolder In ContactFolders()
            For Each Item As Object In Folder.Items
                If TypeOf Item Is Outlook.ContactItem Then gRecords.Add(Values(CType(Item, Outlook.ContactItem)))
            Next
        Next
        mvarRecord = ReadTable("SELECT " & Columns & " FROM TContact")
        Dim Cached As New List(Of String)
        For Each Row As DataRow In mvarRecord.Rows
            Cached.Add(String.Join(vbTab, Array.ConvertAll(Row.ItemArray, AddressOf Convert.ToString)))
        Next
        Dim Found As List(Of String) = gRecords.ConvertAll(Function(Record) String.Join(vbTab, Record))
        Cached.Sort(StringComparer.Ordinal)
        Found.Sort(StringComparer.Ordinal)
        If Cached.SequenceEqual(Found) Then Return False

        If DoUpdate Then
            Transaction = cnODBC.BeginTransaction()
            Try
                Execute("DELETE FROM TContact")
                For Each Record As String() In gRecords
                    Execute(InsertContact, Record)
                Next
                Transaction.Commit()
            Finally
                Transaction.Dispose()
                Transaction = Nothing
            End Try
        End If
        Return True
    End Function

    Public Sub ItemAdd(ByVal Item As Object)
        If TypeOf Item Is Outlook.ContactItem Then Execute(InsertContact, Values(CType(Item, Outlook.ContactItem)))
    End Sub

    Public Sub ItemChange(ByVal Item As Object)
        If Not TypeOf Item Is Outlook.ContactItem Then Exit Sub
        Execute("DELETE FROM TContact WHERE EntryID = ?", CType(Item, Outlook.ContactItem).EntryID)
        ItemAdd(Item)
    End Sub

    ''' <summary>The event names no item: the cache drops what the folders no longer hold.</summary>
    Public Sub ItemRemove()
        CheckAndDoUpdate(True)
    End Sub

    ''' <summary>
    ''' The selected contact folders of the open stores, depth first; as in SetFolder, no more than
    ''' 16 contact folders are looked at.
    ''' </summary>
    Private Function ContactFolders() As List(Of Outlook.MAPIFolder)
        Dim Found As New List(Of Outlook.MAPIFolder)
        Dim Seen As Integer = 0
        Dim Stores As Outlook.Folders = Globals.OutlookAddIn.Application.Session.Folders
        For I As Integer = 1 To LimitPstNumber(Stores.Count)
            AddContactFolders(Stores(I), Found, Seen)
        Next
        Return Found
    End Function

    Private Sub AddContactFolders(ByVal Folder As Outlook.MAPIFolder, ByVal Found As List(Of Outlook.MAPIFolder), ByRef Seen As Integer)
        If Seen >= 16 Then Exit Sub
        If Folder.DefaultItemType = Outlook.OlItemType.olContactItem Then
            Seen += 1
            If IsContactFolderSelected(Folder) Then Found.Add(Folder)
        End If
        For I As Integer = 1 To Folder.Folders.Count
            AddContactFolders(Folder.Folders(I), Found, Seen)
        Next
    End Sub

    Private Shared Function Values(ByVal Contact As Outlook.ContactItem) As String()
        Return New String() {Contact.EntryID, If(Contact.FullName, ""), If(Contact.CompanyName, ""), If(Contact.BusinessTelephoneNumber, ""), If(Contact.HomeTelephoneNumber, ""), If(Contact.MobileTelephoneNumber, "")}
    End Function

    Private Sub Execute(ByVal Sql As String, ByVal ParamArray Parameters() As String)
        Using Command As New Odbc.OdbcCommand(Sql, cnODBC, Transaction)
            For Each Value As String In Parameters
                Command.Parameters.AddWithValue("", Value)
            Next
            Command.ExecuteNonQuery()
        End Using
    End Sub

    Private Function ReadTable(ByVal Sql As String) As DataTable
        Dim Table As New DataTable
        Using Adapter As New Odbc.OdbcDataAdapter(Sql, cnODBC)
            Adapter.Fill(Table)
        End Using
        Return Table
    End Function

End Class
