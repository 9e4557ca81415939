''' <summary>
''' The system's event log, in the Application log under the given source (created if missing).
''' </summary>
Public Class cEventLog

    Private ReadOnly mvarLog As EventLog

    Public Sub New(ByVal sSource As String)
        If Not EventLog.SourceExists(sSource) Then
            EventLog.CreateEventSource(sSource, "Application")
        End If
        mvarLog = New EventLog("Application", ".", sSource)
    End Sub

    Public Sub Write(ByVal sMsg As String, ByVal type As EventLogEntryType)
        mvarLog.WriteEntry(sMsg, type)
    End Sub

    Public Sub close()
        mvarLog.Close()
    End Sub

End Class
