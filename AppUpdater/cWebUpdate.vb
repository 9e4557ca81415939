Imports System.Threading
Imports System.Xml.Linq

''' <summary>
''' IUpdate over the update web service. The download itself is almeVel.httpTransfer's (U4),
''' waited for until it completes.
''' </summary>
Public Class cWebUpdate
    Inherits cNet
    Implements IUpdate

    Public Event EvtDownloadInProgress(ByVal percent As Integer) Implements IUpdate.EvtDownloadInProgress

    Private WithEvents oTransfer As almeVel.httpTransfer
    Private mvarDownloadDone As New ManualResetEvent(False)
    Private mvarDownloadResult As almeVel.httpTransfer.dlResult
    ''' <summary>The address of the last package downloaded, reported by DownloadCompleted.</summary>
    Private mvarUpdatePath As String = String.Empty

    Public Function CheckForUpdate() As String Implements IUpdate.CheckForUpdate
        InitWebService()
        Return mvarUpdateServicesObj.CheckForUpdate(GetRequestValue(<CheckForUpdate_In/>))
    End Function

    Public Function GetDownloadFileInfo(ByVal url As String) As Long Implements IUpdate.GetDownloadFileInfo
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = "HEAD"
        request.Timeout = myReqTimeOut
        If myProxy IsNot Nothing Then request.Proxy = myProxy
        Using response As WebResponse = request.GetResponse()
            Return response.ContentLength
        End Using
    End Function

    ''' <summary>
    ''' Returns when destFile is complete; throws WebException when the download fails and
    ''' IOException when destFile is already there. When the calling thread is aborted, the
    ''' transfer is cancelled.
    ''' </summary>
    Public Sub Download(ByVal url As String, ByVal destFile As String) Implements IUpdate.Download
        oTransfer = New almeVel.httpTransfer()
        mvarDownloadDone.Reset()
        Try
            oTransfer.StartDownload(url, destFile)
            mvarDownloadDone.WaitOne()
        Finally
            If Not mvarDownloadDone.WaitOne(0) Then oTransfer.CancelDownload()
        End Try
        Select Case mvarDownloadResult
            Case almeVel.httpTransfer.dlResult.dlFileExists
                Throw New IOException("The file " & destFile & " already exists.")
            Case almeVel.httpTransfer.dlResult.dlError
                Throw New WebException(oTransfer.WebErrorDescription, oTransfer.WebErrorStatus)
        End Select
        mvarUpdatePath = url
    End Sub

    Public Function DownloadCompleted() As String Implements IUpdate.DownloadCompleted
        InitWebService()
        Dim request As XElement = <DownloadCompleted_In><UpdatePath><%= mvarUpdatePath %></UpdatePath></DownloadCompleted_In>
        Return mvarUpdateServicesObj.DownloadCompleted(GetRequestValue(request))
    End Function

    ''' <summary>The request: its version and the application it is about, then its own elements.</summary>
    Private Function GetRequestValue(ByVal request As XElement) As String
        request.SetAttributeValue("version", "1.0")
        request.AddFirst(<Application Product=<%= cCustomPIMphony.ShortName %> Version=<%= My.Application.Info.Version.ToString() %>/>)
        Return request.ToString(SaveOptions.DisableFormatting)
    End Function

    Private Sub oTransfer_EvtDownloadInProgress(ByVal percent As Integer) Handles oTransfer.EvtDownloadInProgress
        RaiseEvent EvtDownloadInProgress(percent)
    End Sub

    Private Sub oTransfer_EvtDownloadCompleted(ByVal Result As almeVel.httpTransfer.dlResult) Handles oTransfer.EvtDownloadCompleted
        mvarDownloadResult = Result
        mvarDownloadDone.Set()
    End Sub

End Class
