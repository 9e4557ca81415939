Option Strict On
Option Explicit On 

Imports TorviRen
Imports ValtaZa.AppService
Imports ValtaZa.SupervisionService
Imports System.Net
Imports System.Web.Services

Namespace Supervision.Listeners
    ''' <summary>
    ''' Abstract base for listeners that hold a site, host, port, proxy, SOAP event source and
    ''' service clients. Subclasses supply Subscribe, UnSubscribe, Snapshot and Dispose(disposing),
    ''' and share the protected connected and disposed flags. The constructor is protected, so
    ''' instances exist only through a subclass.
    ''' </summary>
    Public MustInherit Class HttpSoapEventListener

        Private m_site As Site
        Protected m_bIsConnected As Boolean = False

        Private m_Hostname As String
        Private m_Port As String
        Private m_WebProxy As IWebProxy

        Private WithEvents m_SoapEvent As OtsSoapEvent
        Private m_SupervisionService As XmlSupervisionService
        Private m_AppService As XmlAppService
        Protected m_disposed As Boolean = False

        Protected MustOverride Sub Dispose(ByVal disposing As Boolean)

        Public MustOverride Sub Subscribe()
        Public MustOverride Sub UnSubscribe()
        Public MustOverride Sub Snapshot()

        Protected Sub New()
            MyBase.New()
        End Sub

    End Class
End Namespace
