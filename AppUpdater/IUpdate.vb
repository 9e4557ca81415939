''' <summary>
''' What the updater asks of the update server: the check, the package's size, the download
''' (which returns when the file is there and raises its progress meanwhile) and the report that
''' the download is done. The replies are XML documents that cResult reads.
''' </summary>
Public Interface IUpdate
    Event EvtDownloadInProgress(ByVal percent As Integer)
    Function CheckForUpdate() As String
    ''' <summary>The size in bytes of the file at url; 0 or less when the server does not say.</summary>
    Function GetDownloadFileInfo(ByVal url As String) As Long
    Sub Download(ByVal url As String, ByVal destFile As String)
    Function DownloadCompleted() As String
End Interface
