''' <summary>
''' The trace of the online update and the registration, written to the process's log
''' (TorviRen.Log, U1) under the APPS component.
''' </summary>
Public Class cTrace

    Private Shared ReadOnly MyLog As New TorviRen.Log

    Public Shared Sub TraceError(ByVal ex As Exception, ByVal sMsg As String, ByVal sCategory As String)
        MyLog.Add(TorviRen.Assembly.APPS, TorviRen.Severity.Error, TorviRen.Category.Exception, sCategory & " " & sMsg & " " & ex.ToString())
    End Sub

    Public Shared Sub TraceError(ByVal sMsg As String)
        MyLog.Add(TorviRen.Assembly.APPS, TorviRen.Severity.Error, TorviRen.Category.Trace, sMsg)
    End Sub

    Public Shared Sub TraceWarning(ByVal sMsg As String)
        MyLog.Add(TorviRen.Assembly.APPS, TorviRen.Severity.Warning, TorviRen.Category.Trace, sMsg)
    End Sub

    Public Shared Sub TraceInfo(ByVal sMsg As String)
        MyLog.Add(TorviRen.Assembly.APPS, TorviRen.Severity.Info, TorviRen.Category.Trace, sMsg)
    End Sub

    Public Shared Sub TraceVerbose(ByVal sMsg As String)
        MyLog.Add(TorviRen.Assembly.APPS, TorviRen.Severity.verbose, TorviRen.Category.Trace, sMsg)
    End Sub

    ''' <summary>The log writes each entry as it comes, so nothing is left to close.</summary>
    Public Shared Sub Terminate()
    End Sub

End Class
