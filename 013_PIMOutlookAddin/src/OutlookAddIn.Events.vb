Partial Public NotInheritable Class OutlookAddIn

    ''' <summary>
    ''' The items of each selected contact folder; kept so that their add, change and remove events
    ''' go on reaching the cache.
    ''' </summary>
    Private ReadOnly OutlookContactItems As New List(Of Microsoft.Office.Interop.Outlook.Items)

    Private Sub WatchContactItems(ByVal Items As Microsoft.Office.Interop.Outlook.Items)
        If OutlookContactItems.Contains(Items) Then Exit Sub
        OutlookContactItems.Add(Items)
        AddHandler Items.ItemAdd, AddressOf Items_ItemAdd
        AddHandler Items.ItemChange, AddressOf Items_ItemChange
        AddHandler Items.ItemRemove, AddressOf Items_ItemRemove
    End Sub

    ''' <summary>Watches the selected contact folders of every open store (SetFolder picks them).</summary>
    Private Sub SetEventsOnFolderSelected()
        If gDevelopper Then objFLog.Addlog("==== Scanning the selected contact folders")
        ContactFoldersNb = 1
        Dim Index As Integer = 1
        For I As Integer = 1 To LimitPstNumber(gNameSpace.Folders.Count)
            Index = SetFolder(gNameSpace.Folders(I), Index)
        Next
    End Sub

End Class
