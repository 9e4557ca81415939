Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description

''' <summary>
''' SOAP 1.1 client of the update and registration web service. Each operation takes a request
''' document and returns the reply document, both as XML text (see cResult).
''' </summary>
<WebServiceBinding(Name:="UpdateServicesSoap", Namespace:=UpdateServices.NS)>
Public Class UpdateServices
    Inherits SoapHttpClientProtocol

    Public Const NS As String = "urn:OnlineUpdate"

    <SoapDocumentMethod(NS & "/CheckForUpdate", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function CheckForUpdate(ByVal request As String) As String
        Return CStr(Invoke("CheckForUpdate", New Object() {request})(0))
    End Function

    <SoapDocumentMethod(NS & "/DownloadCompleted", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function DownloadCompleted(ByVal request As String) As String
        Return CStr(Invoke("DownloadCompleted", New Object() {request})(0))
    End Function

    <SoapDocumentMethod(NS & "/RegisterUser", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function RegisterUser(ByVal request As String) As String
        Return CStr(Invoke("RegisterUser", New Object() {request})(0))
    End Function

End Class
