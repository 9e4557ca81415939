' Keeps a local ODBC database cache of Outlook contacts in step with Outlook, and reports progress
' through registry flags. Startup makes sure the connec00 data source exists, sets
' SynchroInProgress to "1", deletes the database when the configuration changed, and then starts a
' one-shot timer. The timer runs InitHandler, which either opens the existing database or builds a
' new one, attaches item watchers to the chosen contact folders and sets the flag back to "0".
' State is shared through module-level globals such as gNameSpace, cnODBC, gDataCache, MyFolder,
' myOlFolders and Pst, which are filled during initialisation and set to Nothing afterwards.
' Contact add, change and remove events each build a fresh DataCache and pass the item on to it.
Partial Public NotInheritable Class OutlookAddIn

#Region "Declaration of Objects and Collections"
    ''' <summary>
    ''' Used only to delay InitHandler until after Startup has returned; each tick turns the timer
    ''' off, so it fires once each time it is enabled.
    ''' </summary>
    Private WithEvents OTimer As New System.Windows.Forms.Timer
#End Region

#Region "Disconnect events"
    ''' <summary>
    ''' Runs from Application_Quit. It releases the globals and closes the ODBC connection, resets
    ''' the sync flag, and then kills processes. All of this is in one Try, so if any step throws,
    ''' the remaining steps are skipped and the error is only logged.
    ''' </summary>
    Public Sub OnBeginShutdown()
        Dim oProcesses() As System.Diagnostics.Process
        Dim oProcess As System.Diagnostics.Process
        Try
            If gDevelopper Then objFLog.Addlog("IDTExtensibility2_OnBeginShutdown")
            gNameSpace = Nothing
            'Close the cnODBC connection to the MDB file
            If Not cnODBC Is Nothing Then
                cnODBC.Close()
                cnODBC = Nothing
            End If
            'Close the record set to the MDB file
            If Not mvarRecord Is Nothing Then
                mvarRecord = Nothing
            End If
            gDataCache = Nothing
            gRecords = Nothing
            Pst = Nothing
            myOlFolders = Nothing
            MyFolder = Nothing

            ' Only reset when the add-in is active, because Startup sets the flag only after
            ' StopAddin has returned False.
            If Not StopAddin() Then UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "SynchroInProgress", "0")
            ' GetProcessesByName returns every local process named "outlook". An exception from
            ' any Kill ends the loop at the outer Catch.
            oProcesses = System.Diagnostics.Process.GetProcessesByName("outlook")
            If oProcesses.Length > 0 Then
                For Each oProcess In oProcesses
                    oProcess.Kill()
                Next oProcess
            End If

        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(OnBeginShutdown). Error - " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Connect event"
    Private Sub ThisAddIn_Startup() Handles Me.Startup
        Dim bError As Boolean
        Dim bError2 As Boolean = False
        Dim bError4 As Boolean
        Dim Lng As Long

        bError = False

        'Developper Mode
        Dim Dv As String
        ' A registry value of exactly "1" shows the log window. Any other value, including a
        ' missing one, leaves the window hidden.
        Dv = GetKeyValue(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "Developper")
        If Dv = "1" Then
            objFLog.Show()
        End If

        If gDevelopper Then objFLog.Addlog("*** Driver ADD-IN startup ***")
        If gDevelopper Then objFLog.Addlog("IDTExtensibility2_OnConnection")
        ' When the add-in is stopped, this returns before the DSN check, the flag and the timer,
        ' so none of the later setup happens.
        If StopAddin() Then
            If gDevelopper Then objFLog.Addlog("Addin disabled : PIMphony selected PIM isn't Outlook")
            Exit Sub
        End If

        ' A value that is blank or only whitespace falls back to the built-in default name. The
        ' short name below works the same way.
        strPIMphonyCompleteName = GetKeyValue(HKEY_LOCAL_MACHINE, "Software\Lormevan\4902\Install", "4902Name")
        If strPIMphonyCompleteName.Trim.Length = 0 Then strPIMphonyCompleteName = "Lormevan PIMphony"
        strPIMphonyShortName = GetKeyValue(HKEY_LOCAL_MACHINE, "Software\Lormevan\4902\Install", "4902ShortName")
        If strPIMphonyShortName.Trim.Length = 0 Then strPIMphonyShortName = "PIMphony"

        'Check existence of ODBC driver
        bError4 = False
        ' The DSN counts as present only if it exists and its type is "MS Access;". Otherwise all
        ' three creation steps run, and each one's error is logged without stopping the next step.
        If ODBCManager.CheckODBCDriverExist("connec00") AndAlso ODBCManager.CheckODBCType("connec00") = "MS Access;" Then
            bError4 = True
        End If

        'Create ODBC Driver if it isn't existing
        If Not bError4 Then
            Dim sError As String = String.Empty

            ' The DSN points at connec00.mdb under DataPath with user admin and an empty password,
            ' which matches the "DSN=connec00;UID=admin;PWD=;" string used by InitHandler and
            ' Pst_FolderAdd.
            sError = ODBCManager.CreateODBCDriver("connec00", String.Concat(DataPath(), "\connec00.mdb"), "MS Access;", "admin", "")
            If sError IsNot String.Empty Then
                If gDevelopper Then objFLog.Addlog("  =====> Error(CreateODBCDriver). Error - " & sError)
            End If


            'Create Engine if it isn't existing
            sError = ODBCManager.CreateEngine("connec00")
            If sError IsNot String.Empty Then
                If gDevelopper Then objFLog.Addlog("  =====> Error(CreateEngine). Error - " & sError)
            End If


            'Create Registry of Data source if it isn't existing
            sError = ODBCManager.CreateDataSourceRegistry("connec00")
            If sError IsNot String.Empty Then
                If gDevelopper Then objFLog.Addlog("  =====> Error(CreateDataSourceRegistry). Error - " & sError)
            End If
        End If

        If gDevelopper Then objFLog.Addlog("======= SYNCHRO FLAG SET =======")
        ' The flag goes to "1" before any database work. InitHandler sets it back to "0" on both
        ' its success path and its error path, and so does OnBeginShutdown.
        UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "SynchroInProgress", "1")

        ' When ConfigChanged is "1", the lock file is deleted first and then the database.
        ' InitHandler then finds no mdb and takes the first-launch path, which builds a fresh
        ' cache.
        If GetKeyValue(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup\drvout00folder", "ConfigChanged") = "1" Then
            If gDevelopper Then objFLog.Addlog(" Delete File connec00.mdb to REINITIALIZE THE DATABASE")
            Try
                If System.IO.File.Exists(String.Concat(DataPath(), "\connec00.ldb")) Then
                    System.IO.File.Delete(String.Concat(DataPath(), "\connec00.ldb"))
                    If gDevelopper Then objFLog.Addlog(" DeleteFile(connec00.ldb)= " & CStr(bError2) & " - " & Lng & " " & DecodeAPIErrors(Lng))
                End If
            Catch
                bError = True
            End Try


            Try
                If System.IO.File.Exists(String.Concat(DataPath(), "\connec00.mdb")) Then
                    System.IO.File.Delete(String.Concat(DataPath(), "\connec00.mdb"))
                    If gDevelopper Then objFLog.Addlog(" DeleteFile(connec00.mdb)= " & CStr(bError2) & " - " & Lng & " " & DecodeAPIErrors(Lng))
                End If
            Catch
                bError = True
            End Try


            ' ConfigChanged is cleared only if neither delete threw. After a failed delete it
            ' stays "1", so the reset is tried again on the next startup.
            If Not bError Then
                UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup\drvout00folder", "ConfigChanged", "0")
            End If
        End If


        If gDevelopper Then objFLog.Addlog(" Connecting to Outlook...")

        'Open Outlook application
        If gDevelopper Then objFLog.Addlog(" Connecting to Outlook...GetNameSpace")


        ' gNameSpace must be set before the timer fires, because CreateCacheForAllPst reads it
        ' inside InitHandler. OTimer_Tick clears it again afterwards.
        gNameSpace = Application.Session
        Dim MyOlFolders2 As Microsoft.Office.Interop.Outlook.MAPIFolder

        MyOlFolders2 = gNameSpace.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts)
        bError2 = isFolderConfigured()

        If gDevelopper Then objFLog.Addlog("IDTExtensibility2_OnStartupComplete")
        ' If StopAddin returns True here, the timer never starts. InitHandler then does not run,
        ' and SynchroInProgress stays at the "1" written above.
        If StopAddin() Then
            If gDevelopper Then objFLog.Addlog("Addin disabled : PIMphony selected PIM isn't Outlook")
            Exit Sub
        End If
        ' Interval is in milliseconds. A Windows Forms timer ticks on the thread that owns the
        ' message loop, so InitHandler runs on Outlook's UI thread once startup has finished.
        OTimer.Interval = 100
        OTimer.Enabled = True
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
    End Sub


    Private Sub OTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OTimer.Tick
        If gDevelopper Then objFLog.Addlog("tmrSynchro_Timer => InitHandler")
        ' Disabled before InitHandler runs, so a long initialisation cannot be re-entered by a
        ' later tick.
        OTimer.Enabled = False
        InitHandler()
        gNameSpace = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds or opens the database cache, hooks contact folder events and clears the sync flags.
    ''' Its success path and its Catch both end by resetting the same flags and globals.
    ''' </summary>
    Friend Sub InitHandler()

        Try
            If gDevelopper Then objFLog.Addlog("InitHandler()")

            If gDevelopper Then objFLog.Addlog(" Connecting to ODBC...")
            If gDevelopper Then objFLog.Addlog(" Get contacts folders selected from Registry...")
            GetContactFoldersSelected()

            If gDevelopper Then objFLog.Addlog(" Testing file existence (connec00.mdb)...")

            Dim oNS As Microsoft.Office.Interop.Outlook.NameSpace

            ' Compares the stored OutlookVersion with the value written by OutlookVersion().
            ' Example: if the key is empty, the old value becomes "FirstLaunch". On a machine with
            ' 64-bit Office 15.0 the new value is "Outlook2013", so they differ and the mdb is
            ' deleted. With no x64 entry at all the key stays empty, which also differs from
            ' "FirstLaunch".
            If System.IO.File.Exists(String.Concat(DataPath(), "\connec00.mdb")) Then

                Dim strOutlookVerMDB As String 'strOutlookVerMDB is the old Outlook version
                Dim strOutlookVerActual As String
                strOutlookVerMDB = GetKeyValue(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "OutlookVersion")
                If strOutlookVerMDB = "" Then
                    If gDevelopper Then objFLog.Addlog("First Time: Creating new Outlook Version key...!!!")
                    strOutlookVerMDB = "FirstLaunch"
                End If
                OutlookVersion()
                strOutlookVerActual = GetKeyValue(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "OutlookVersion")

                If strOutlookVerMDB = strOutlookVerActual Then
                    If gDevelopper Then objFLog.Addlog("Same Outlook version detected...!!!")
                Else
                    If gDevelopper Then objFLog.Addlog("Outlook Previous version and Present verisons are different...!!!")
                    'Going to delete the old mdb file created with Previous Version

                    If System.IO.File.Exists(String.Concat(DataPath(), "\connec00.ldb")) Then
                        System.IO.File.Delete(String.Concat(DataPath(), "\connec00.ldb"))
                    End If

                    If gDevelopper Then objFLog.Addlog("Deleting the Previous mdb file...!!!")
                    System.IO.File.Delete(String.Concat(DataPath(), "\connec00.mdb"))
                End If
            End If

            ' This is checked again after the possible deletion above. An existing file leads to
            ' an update of the existing cache, and a missing file leads to a full CreateCache.
            If System.IO.File.Exists(String.Concat(DataPath(), "\connec00.mdb")) Then
                If gDevelopper Then objFLog.Addlog(" File exists: Connecting to database...")
                cnODBC.ConnectionString = "DSN=connec00;UID=admin;PWD=;"
                ' Opened only when closed. The connection stays open after this method returns,
                ' and OnBeginShutdown closes it.
                If cnODBC.State = ConnectionState.Closed Then
                    cnODBC.Open()
                End If
                If gDevelopper Then objFLog.Addlog(" Creating DataCache...")
                gDataCache = New DataCache
                gFirstTime = False
                gDataCache.RefreshPst()
                gDataCache.CheckAndDoUpdate(True)
            Else
                If gDevelopper Then objFLog.Addlog(" File does not exist !!! (First launch ?)")
                gFirstTime = True

                If gDevelopper Then objFLog.Addlog(" Creating DataCache (with new mdb)...")
                If gDevelopper Then objFLog.Addlog("Updating the New Outlook Version used to create mdb file")
                ' The version is recorded before the cache is built, so the next launch compares
                ' against the Outlook that created this mdb.
                OutlookVersion()
                Dim SDC As New DataCache
                SDC.CreateCache()
            End If

            ' Either every contact folder in the default store is walked through SetFolder, or
            ' only the folders chosen in the registry get events through
            ' SetEventsOnFolderSelected.
            If AllFoldersSelected Then
                CreateCacheForAllPst()
            Else
                SetEventsOnFolderSelected()
            End If

            oNS = Application.Session
            ' The parent of the default Contacts folder is the root of its store. myOlFolders
            ' holds the root's subfolders, but both variables are set to Nothing a few lines
            ' below.
            MyFolder = CType(oNS.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts).Parent, Microsoft.Office.Interop.Outlook.MAPIFolder)
            If Not MyFolder Is Nothing Then
                If gDevelopper Then objFLog.Addlog(" ==> PST of DefaultContactFolder : " & MyFolder.FolderPath)

                myOlFolders = MyFolder.Folders
            End If
            If gDevelopper Then objFLog.Addlog("======= SYNCHRO FLAG RESET =======")
            UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "SynchroInProgress", "0")

            ' AddinRestart is cleared together with the sync flag on both the success path and the
            ' error path.
            UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup\drvout00folder", "AddinRestart", "0")

            ' The globals are released here. Later item events create their own DataCache in the
            ' Change, Remove and Add handlers.
            gDataCache = Nothing
            gNameSpace = Nothing
            Pst = Nothing
            MyFolder = Nothing
            myOlFolders = Nothing
        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(InitHandler): Error in " & Err.Source & ": " & ex.Message & vbCrLf)
            If gDevelopper Then objFLog.Addlog("======= SYNCHRO FLAG RESET =======")
            UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "SynchroInProgress", "0")
            UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup\drvout00folder", "AddinRestart", "0")
            gDataCache = Nothing
            gNameSpace = Nothing
            MyFolder = Nothing
            myOlFolders = Nothing
            Pst = Nothing
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Writes OutlookVersion only when a Bitness value is "x64". The 15.0 key is checked last, so
    ''' it wins if both are present. If neither is present, the stored value is left unchanged.
    ''' </summary>
    Public Sub OutlookVersion()

        Dim strOutlookVariants As String
        strOutlookVariants = GetKeyValue(HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Office\14.0\Outlook", "Bitness")
        If strOutlookVariants = "x64" Then
            If gDevelopper Then objFLog.Addlog("Outlook 2010 64 bit detected")
            UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "OutlookVersion", "Outlook2010")
        End If

        strOutlookVariants = GetKeyValue(HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Office\15.0\Outlook", "Bitness")
        If strOutlookVariants = "x64" Then
            If gDevelopper Then objFLog.Addlog("Outlook 2013 64 bit detected")
            UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "OutlookVersion", "Outlook2013")
        End If
    End Sub

#Region "Outlook Contacts Items Events"


    Private Sub Items_ItemRemove()
        RemoveContactItem()
    End Sub

    Private Sub Items_ItemChange(ByVal item As System.Object)
        ' Null items are dropped before reaching the cache. The Add handler below does the same.
        If item IsNot Nothing Then
            ChangeContactItem(item)
        End If
    End Sub

    Private Sub Items_ItemAdd(ByVal item As System.Object)
        If item IsNot Nothing Then
            AddContactItem(item)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Resets ContactFoldersNb to 1 and walks the store that holds the default Inbox, starting from
    ''' its root. It also saves that store's StoreID in gstrPersPSTStoreID.
    ''' </summary>
    Public Sub CreateCacheForAllPst()
        Dim MyFolder As Microsoft.Office.Interop.Outlook.MAPIFolder

        Try

            If gDevelopper Then objFLog.Addlog("==== Scanning ALL PST (AllFoldersSelected)")
            'Set All Contact and Calendar events
            ContactFoldersNb = 1
            Dim G1_Renamed, I As Integer
            G1_Renamed = 1
            I = gNameSpace.Folders.Count

            If gDevelopper Then objFLog.Addlog(" Number of PST files opened : " & I)

            I = LimitPstNumber(I)

            MyFolder = gNameSpace.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderInbox)
            If Not MyFolder Is Nothing Then
                MyFolder = CType(MyFolder.Parent, Microsoft.Office.Interop.Outlook.MAPIFolder)
                gstrPersPSTStoreID = MyFolder.StoreID
                If gDevelopper Then objFLog.Addlog(" --- PST : '" & MyFolder.FolderPath & " ---")
                ' The starting index is 1. SetFolder returns the next unused index after the whole
                ' tree has been walked.
                G1_Renamed = SetFolder(MyFolder, CInt(G1_Renamed))
            End If


        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(CreateCacheForAllPst): " & ex.Message & " in " & Err.Source & "")
        Finally
            MyFolder = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first walk. Index is the number for the next selected contact folder, and the return
    ''' value is the index after this folder and all its subfolders. Example: a root that is not a
    ''' contact folder keeps 1; a selected contacts child is watched and gives 2; a second selected
    ''' sibling gives 3.
    ''' </summary>
    Private Function SetFolder(ByVal Folder As Microsoft.Office.Interop.Outlook.MAPIFolder, ByVal Index As Integer) As Integer

        Dim I As Integer
        Dim E As Integer = 0

        Try
            ' ContactFoldersNb starts at 1 and rises for each contact folder seen, so after 16
            ' contact folders every further call returns Index unchanged without going into
            ' subfolders.
            If ContactFoldersNb > 16 Then
                SetFolder = Index
                Exit Function
            End If

            'Scan only Contacts folder
            If Folder.DefaultItemType = Microsoft.Office.Interop.Outlook.OlItemType.olContactItem Then

                ContactFoldersNb = ContactFoldersNb + 1
                If IsContactFolderSelected(Folder) Then
                    If gDevelopper Then objFLog.Addlog("SetFolder : '" & Folder.FolderPath & "' selected (no " & CStr(Index) & ").")

                    WatchContactItems(Folder.Items)
                    Index = Index + 1

                Else
                    If gDevelopper Then objFLog.Addlog("SetFolder : '" & Folder.FolderPath & "' not selected.")

                End If

            Else
                If gDevelopper Then objFLog.Addlog("SetFolder : '" & Folder.FolderPath & "' not a contact folder")
            End If

            ' E carries the running index through the loop, so numbering continues across siblings
            ' and their subtrees.
            E = Index
            Dim SousDossiers As Microsoft.Office.Interop.Outlook.Folders = Folder.Folders
            For I = 1 To SousDossiers.Count
                E = SetFolder(SousDossiers(I), E)
            Next
            SousDossiers = Nothing

        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(SetFolder): " & ex.Message & " in " & Err.Source & vbLf & vbCr & "Init: Going on execution...")

            ' On error, the index reached so far is returned, so the caller's loop goes on with
            ' its next sibling.
            E = Index

        End Try

        Return E

    End Function

#Region "Outlook Contacts Item Events"


    Private Sub ChangeContactItem(ByVal Item As Object)
        Try
            If gDevelopper Then objFLog.Addlog("ChangeContactItem")

            ' Each event replaces gDataCache with a new DataCache. Errors are only logged, so one
            ' bad item does not stop later events. The Remove and Add handlers follow the same
            ' pattern.
            gDataCache = New DataCache
            gDataCache.ItemChange(Item)
        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(Contacts_ItemChange): " & ex.Message & " in " & Err.Source)
        End Try
    End Sub

    Private Sub RemoveContactItem()
        Try
            If gDevelopper Then objFLog.Addlog("RemoveContactItem")

            gDataCache = New DataCache
            gDataCache.ItemRemove()
        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(Contacts_Remove): " & ex.Message & " in " & Err.Source)
        End Try
    End Sub

    Private Sub AddContactItem(ByVal Item As Object)
        Try
            If gDevelopper Then objFLog.Addlog("Contacts_ItemAdd")

            gDataCache = New DataCache
            gDataCache.ItemAdd(Item)
        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(Contacts_ItemAdd): " & ex.Message & " in " & Err.Source)
        End Try

    End Sub

#End Region

#Region ""

    Private Sub myOlFolders_FolderAdd(ByVal Folder As Microsoft.Office.Interop.Outlook.MAPIFolder)
        If gDevelopper Then objFLog.Addlog("*** FolderAdd() ***")

        ' Only contact folders are handled here; any other kind of folder returns straight away.
        If Folder Is Nothing Then Exit Sub
        If Folder.DefaultItemType <> Microsoft.Office.Interop.Outlook.OlItemType.olContactItem Then Exit Sub

        If AllFoldersSelected Then
            ' With all folders selected, the whole default store is rescanned, which also resets
            ' ContactFoldersNb.
            CreateCacheForAllPst()
        Else
            If gDevelopper Then objFLog.Addlog("  Test if it is SBC one...")
            Dim sValue As String
            sValue = GetKeyValue(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup\outlook98", "IsNewSBCFolder")
            ' The registry value must be non-empty and not "0". After the folder is watched it is
            ' set back to "0", so only one added folder is hooked for each time the value is set.
            If Len(sValue) > 0 AndAlso sValue <> "0" Then ' Is set to 1 if it is the SBC folder 
                If gDevelopper Then objFLog.Addlog("    Set event on SBC contacts folder...")
                WatchContactItems(Folder.Items)

                UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup\outlook98", "IsNewSBCFolder", "0")
            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Takes the first empty slot in gPstFiles from 1 to 100, inserts the folder's StoreID into
    ''' TStoreID, and stores the Index of the last row of the reloaded table in that slot. If no
    ''' slot is empty, nothing is written.
    ''' </summary>
    Private Sub Pst_FolderAdd(ByVal Folder As Microsoft.Office.Interop.Outlook.MAPIFolder)
        Dim N_Renamed As Integer
        Dim myDataSet As New DataSet

        Try
            If gDevelopper Then objFLog.Addlog("Pst_FolderAdd")
            'For a folder that is added
            'Add the StoreID in to the MDB TStoreID TABLE

            For N_Renamed = 1 To 100
                If gPstFiles(N_Renamed).StoreID = "" Then
                    ' The connection may have been left closed, so it is reopened with the same
                    ' DSN string InitHandler uses.
                    If cnODBC.State = ConnectionState.Closed Then
                        cnODBC.ConnectionString = "DSN=connec00;UID=admin;PWD=;"
                        cnODBC.Open()
                    End If
                    Dim CommandData As New Odbc.OdbcDataAdapter("SELECT * FROM TStoreID", cnODBC)
                    CommandData.Fill(myDataSet, "TStoreID")
                    If Not IsDBNull(myDataSet) And myDataSet.Tables.Count > 0 Then
                        Dim cb As Odbc.OdbcCommandBuilder
                        Dim ItemRow As DataRow = myDataSet.Tables("TStoreID").NewRow()
                        ItemRow("StoreID") = Folder.StoreID
                        myDataSet.Tables("TStoreID").Rows.Add(ItemRow)
                        ' The command builder creates the INSERT from the SELECT that the adapter
                        ' was built with, and Update writes the added row.
                        cb = New Odbc.OdbcCommandBuilder(CommandData)
                        CommandData.Update(myDataSet, "TStoreID")
                        ' A new DataSet is filled so the Index assigned by the database can be
                        ' read back from the last row.
                        myDataSet = New DataSet
                        CommandData.Fill(myDataSet, "TStoreID")
                        gPstFiles(N_Renamed).Index = Convert.ToString(myDataSet.Tables("TStoreID").Rows(myDataSet.Tables("TStoreID").Rows.Count - 1)("Index"))
                        gPstFiles(N_Renamed).StoreID = Folder.StoreID
                        ' Returns once the first free slot is filled, so each added folder takes
                        ' at most one slot.
                        Exit Sub
                    End If
                End If
            Next

        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(Pst_FolderAdd): " & ex.Message & " in " & Err.Source)
        Finally
            myDataSet = Nothing
        End Try

    End Sub

    Private Sub Pst_FolderChange(ByVal Folder As Microsoft.Office.Interop.Outlook.MAPIFolder)
        Try
            If gDevelopper Then objFLog.Addlog("Pst_FolderChange")
        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(Pst_FolderChange): " & ex.Message & " in " & Err.Source)
        End Try

    End Sub

    Private Sub Pst_FolderRemove()
        Try
            If gDevelopper Then objFLog.Addlog("Pst_FolderRemove")
        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(Pst_FolderRemove): " & ex.Message & " in " & Err.Source)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the full shutdown and then resets the sync flag again under the same StopAddin
    ''' condition.
    ''' </summary>
    Private Sub Application_Quit()
        Try
            If gDevelopper Then objFLog.Addlog("IDTExtensibility2_OnDisconnection")
            OnBeginShutdown()
            If Not StopAddin() Then UpdateKey(HKEY_CURRENT_USER, "Software\Lormevan\4902\Popup", "SynchroInProgress", "0")

        Catch ex As Exception
            If gDevelopper Then objFLog.Addlog(" =====> Error(OnDisconnection). Error - " & ex.Message)
        End Try
    End Sub
End Class
