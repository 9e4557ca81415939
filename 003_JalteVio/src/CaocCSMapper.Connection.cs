/*
 * Configures the web service clients used to reach a telephony node's XML services, both for the
 * local node and for other nodes of a network. InitConnection creates any missing XmlOxo,
 * XmlPhone, IcsUda, XmlApp, XmlAdmin and session manager clients, then gives each one the shared
 * timeout, its URL and an optional HTTP proxy. When no base URL is stored yet,
 * SetupConnectionString works one out from the configured address and port. It can test the node
 * first with a getOXOTime call, then reads the node's API version and, through SetServiceVersion,
 * swaps the clients built for a specific version. InitRemoteConnection does the same for a given
 * NodeAccess using that node's own ports, and the remaining members handle re-login, the privilege
 * level and the application name read from the registry.
 */
using System;
using System.Diagnostics;
using System.Net;
using System.Text;
using Microsoft.Win32;

using JalteVio.AdminService;
using JalteVio.AppService;
using JalteVio.MgtSrvService;
using JalteVio.PhoneServiceWrapper;
using JalteVio.UdaServiceWrapper;
using TorviRen;
using GallaRen;
using GallaRen.Service;
using GallaRen.OxoServiceWrapper;

namespace JalteVio
{
  public partial class CaocCSMapper : IaocCentralServices, IDisposable, IQueryPrivilageLevel
  {
    #region Private methods
    /// <summary>
    /// Writes the network topology and each node's fields to the trace log. Fields are read by name
    /// through FieldAccessor casts. Any failure is traced and swallowed by the outer handler, so
    /// this dump never throws to its caller.
    /// </summary>
    private void printNetworkGlobalProperties(NetworkGlobalProperties networkProperties)
    {
      try
      {
        // Stays -1 when the topology field cannot be read or converted, and that value falls into
        // the "Unknown" case below.
        int topology = -1;
        try
        {
          topology = Convert.ToInt32(((FieldAccessor)networkProperties).getFieldValue("topology"));
        }
        catch (ArgumentException e)
        {
          RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
        }
        catch (FormatException e)
        {
          RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
        }
        catch (OverflowException e)
        {
          RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
        }

        switch (topology)
        {
          case ((int)NetworkTopology.MONOSITE):
              RallarexTrace.Trace(RallarexTrace.TraceNormal, "topology : Monosite");
              break;
          case ((int)NetworkTopology.MULTISITE):
              RallarexTrace.Trace(RallarexTrace.TraceNormal, "topology : Multisite");
              break;
          default:
              RallarexTrace.Trace(RallarexTrace.TraceNormal, "topology : Unknown");
              break;
        }

        OXONode[] oxoNodes = networkProperties.getOxoNodes();
        RallarexTrace.Trace(RallarexTrace.TraceNormal, "oxoNodes:");
        // These are declared outside the loop, so when one node's field fails to convert, the
        // traced value is the one read for the previous node, or -1 for the first node.
        int siteType = -1;
        int httpPort = -1;
        int httpsPort = -1;
        for (int i = 0; i < oxoNodes.Length; i++)
        {
          OXONode oxoNode = oxoNodes[i];
          RallarexTrace.Trace(RallarexTrace.TraceNormal, "  oxoNodes[" + i + "]:");
          String[] fields = {"name", "ipAddress"};
          foreach (String field in fields)
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    " + field + " : " + ((FieldAccessor)oxoNode).getFieldValue(field));
          }

          try
          {
            httpPort = Convert.ToInt32(((FieldAccessor)oxoNode).getFieldValue("httpPort"));
          }
          catch (ArgumentException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          catch (FormatException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          catch (OverflowException e)
          {
             RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          // 0 stands for the default HTTP port and is traced as 80.
          if (httpPort == 0)
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    http port : 0 => 80");
          }
          else
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    http port : " + httpPort);
          }

          try
          {
            httpsPort = Convert.ToInt32(((FieldAccessor)oxoNode).getFieldValue("httpsPort"));
          }
          catch (ArgumentException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          catch (FormatException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          catch (OverflowException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          // 0 means the default 443 and -1 means HTTPS is not used. SetRemoteAddress follows the
          // same convention when it builds a remote node URL.
          if (httpsPort == 0)
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    https port : 0 => 443");
          }
          else if (httpsPort == -1)
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    https port : -1 => Use http");
          }
          else
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    https port : " + httpsPort);
          }

          try
          {
            siteType = Convert.ToInt32(((FieldAccessor)oxoNode).getFieldValue("siteType"));
          }
          catch (ArgumentException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          catch (FormatException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          catch (OverflowException e)
          {
            RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
          }
          RallarexTrace.Trace(RallarexTrace.TraceNormal, "    site type : " + siteType);
          // siteType is tested as a bit mask, one flag at a time, so a node can log several roles.
          // For example, a value with both the REFERENCE and LOCAL bits set prints both the
          // Reference and Local lines.
          if ((siteType & ((int)NodeSiteType.STANDALONE)) == ((int)NodeSiteType.STANDALONE))
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    ----> Standalone");
          }
          if ((siteType & ((int)NodeSiteType.REFERENCE)) == ((int)NodeSiteType.REFERENCE))
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    ----> Reference");
          }
          if ((siteType & ((int)NodeSiteType.SECONDARY)) == ((int)NodeSiteType.SECONDARY))
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    ----> Secondary");
          }
          if ((siteType & ((int)NodeSiteType.LOCAL)) == ((int)NodeSiteType.LOCAL))
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    ----> Local");
          }

          // These fields are traced as read. An exception from getFieldValue here is not caught
          // per field: it reaches the outer handler, which ends the dump for all remaining nodes.
          String[] otherFields = { "guid", "lastSyncDate", "syncInfo", "localPbkState", "modemNumber", "v24port", "api_version" };
          foreach (String field in otherFields)
          {
            RallarexTrace.Trace(RallarexTrace.TraceNormal, "    " + field + " : " + ((FieldAccessor)oxoNode).getFieldValue(field));
          }
        }
      }
      catch (Exception e)
      {
        // Do not stop for read issues
        RallarexTrace.Trace(RallarexTrace.TraceError, "Error in displaying information");
        RallarexTrace.Trace(RallarexTrace.TraceError, e.ToString());
      }
    }
    #endregion

    #region Private methods
    /// <summary>
    /// Configures the clients against the local node held in m_localNodeAccess.
    /// </summary>
    private Int32 InitConnection()
    {
      return InitConnection(m_localNodeAccess);
    }

    /// <summary>
    /// Creates missing clients and resets URL, timeout and proxy on every client each time it runs,
    /// so it can be called again after settings change. It returns AEC_NO_ERROR on success, the
    /// setup error if URL resolution fails, or the code RallarexError.ManageException derives from
    /// any exception.
    /// </summary>
    private Int32 InitConnection(NodeAccess nodeAccess)
    {
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;

      try
      {
        //creation of the XmlOxo service if it is not already done
        if (m_xmlOxoService == null)
        {
          // The XmlOxo client has to exist before SetupConnectionString runs, because setup writes
          // this client's Url and may call it to test the connection.
          m_xmlOxoService = m_oxoServiceFactory.CreateXmlOxoService();
        }

        //update the XMLOXO service attributes
        m_xmlOxoService.Timeout = m_iTimeOut;

        //update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          // A proxy is set only when both an address and a nonzero port are configured, and
          // credentials only when a login is given. Each client receives its own WebProxy
          // instance.
          m_xmlOxoService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if ((m_strProxyLogin != null) && (m_strProxyLogin.Length != 0))
          {
            m_xmlOxoService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        // An empty base URL means none has been resolved yet, or an earlier setup failed and
        // cleared it. Setup then fills m_strWebServiceUrl; on failure this method returns early,
        // so the clients below get no new URL. A stored URL is reused without any test.
        if ((m_strWebServiceUrl == null) || (m_strWebServiceUrl.Length == 0))
        {
          iError = SetupConnectionString("XmlOxo");
          if (iError != (Int32)RallarexErrors.AEC_NO_ERROR)
            return iError;
        }
        else
        {
          // The service name is appended straight onto the base URL; no separator is added here.
          m_xmlOxoService.Url = m_strWebServiceUrl + "XmlOxo";
        }

        //creation of the XmlPhone service if it is not already done
        if (m_xmlPhoneService == null)
        {
          // From here on, m_strWebServiceUrl holds either the stored or the freshly resolved base
          // URL, and the phone client's address is built from it.
          m_xmlPhoneService = m_phoneServiceFactory.CreateXmlPhoneService();
        }

        //update the XMLPhone service attributes
        m_xmlPhoneService.Url = m_strWebServiceUrl + "XmlPhone";
        m_xmlPhoneService.Timeout = m_iTimeOut;

        //update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          //needs a new proxy
          m_xmlPhoneService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            m_xmlPhoneService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        //creation of the IcsUda service if it is not already done
        if (m_icsUdaService == null)
        {
          // The IcsUda client's address comes from BuildIcsAddress rather than the shared base
          // URL, so it follows m_iPort and m_bSecureConnection directly.
          m_icsUdaService = m_udaServiceFactory.CreateIcsUdaService();
        }
            
        //update the IcsUda service attributes
        m_icsUdaService.Url = BuildIcsAddress() + "IcsUda";
        m_icsUdaService.Timeout = m_iTimeOut;

        //update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          // needs a new proxy
          m_icsUdaService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            m_icsUdaService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        if (m_xmlAppService == null)
        {
          // XmlApp and XmlAdmin are created through RetryProxy.CreateProxy rather than a versioned
          // factory, so SetServiceVersion never replaces them.
          m_xmlAppService = (XmlAppService)RetryProxy.CreateProxy(typeof(XmlAppService));
        }

        //update the XMLApp service attributes
        m_xmlAppService.Url = m_strWebServiceUrl + "XmlApp";
        m_xmlAppService.Timeout = m_iTimeOut;
          
        // update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          // needs a new proxy
          m_xmlAppService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            m_xmlAppService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        if (m_xmlAdminService == null)
        {
          m_xmlAdminService = (XmlAdminService)RetryProxy.CreateProxy(typeof(XmlAdminService));
        }

        // update the XMLAdmin service attributes
        m_xmlAdminService.Url = m_strWebServiceUrl + "XmlAdmin";
        m_xmlAdminService.Timeout = m_iTimeOut;

        // update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          // needs a new proxy
          m_xmlAdminService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            m_xmlAdminService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        // The session manager is stored on the NodeAccess passed in, while the clients above are
        // instance fields. Its URL comes from SetMgtServerAddress, which depends only on m_iPort
        // and not on the protocol of the base URL.
        if (nodeAccess.mgtSrvService == null)
        {
          // Create MgtSrvService
          RallarexTrace.Trace("Creating new session manager for local node");
          nodeAccess.mgtSrvService = new SessionManager();
        }

        // update the SessionManager service attributes
        nodeAccess.mgtSrvService.Url = SetMgtServerAddress();
        nodeAccess.mgtSrvService.Timeout = m_iTimeOut;
        
        // update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          // needs a new proxy
          nodeAccess.mgtSrvService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            nodeAccess.mgtSrvService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        iError = (Int32)RallarexErrors.AEC_NO_ERROR;
      }
      catch (Exception e)
      {
        iError = RallarexError.ManageException(e);
      }
      return iError;
    }

    /// <summary>
    /// Picks how the base URL is found, based on m_connectionParametersType. VERSION1 tests a
    /// primary URL and then a fallback with a live call. Any other value builds a single URL from
    /// the configured port and security flag.
    /// </summary>
    private Int32 SetupConnectionString(String strService)
    {
      if (m_connectionParametersType == ConnectionParametersType.VERSION1)
      {
        return SetupConnectionString1(strService);
      }
      else
      {
        return SetupConnectionString2(strService);
      }
    }

    /// <summary>
    /// Builds a single URL with no getOXOTime test. The API version lookup that follows is the
    /// first call to the node. Any exception clears m_strWebServiceUrl, so the next InitConnection
    /// runs setup again.
    /// </summary>
    private Int32 SetupConnectionString2(string strService)
    {
      int iError = (int)RallarexErrors.AEC_UNKNOWN_ERROR;
      try
      {
        RallarexTrace.Trace("Setting up connection");

        m_strWebServiceUrl = BuildAddress();

        m_xmlOxoService.Url = m_strWebServiceUrl + strService;
        // The version is read and applied through m_localNodeAccess's clients and factories.
        OxoServiceVersion version = DetermineOxoServiceVersion(m_localNodeAccess);
        SetServiceVersion(version, m_localNodeAccess);

        iError = (int)RallarexErrors.AEC_NO_ERROR;
      }
      catch (Exception exc)
      {
        RallarexTrace.Trace(RallarexTrace.TraceError, "Connection setup failed.");
        m_strWebServiceUrl = String.Empty;
        iError = RallarexError.ManageException(exc);
      }
      return iError;
    }


    /// <summary>
    /// Builds webservice URL from settings in this class.
    /// </summary>
    /// <returns>WebService URL</returns>
    private String BuildAddress()
    {
      return BuildAddress(m_iPort, m_bSecureConnection);
    }


    /// <summary>
    /// Builds webservice URL from parameters.
    /// </summary>
    /// <param name="iPort">Port to use (eg. 80 or 30443).</param>
    /// <param name="bSecureConnection">Use HTTPS?</param>
    /// <returns>WebService URL</returns>
    private String BuildAddress(Int32 iPort, Boolean bSecureConnection)
    {
      StringBuilder sb = new StringBuilder(256);
      bool omitPort = false;

      if (bSecureConnection)
      {
        sb.Append(Https);
        // The port is left out when it is the scheme default or 0. For example, secure with port
        // 30443 gives Https + address + ":30443" + FrameworkBaseAddress, while secure with port
        // 443 gives Https + address + FrameworkBaseAddress.
        if ((iPort == 443) || (iPort == 0))
        {
          omitPort = true;
        }
      }
      else
      {
        sb.Append(Http);
        if ((iPort == 80) || (iPort == 0))
        {
          omitPort = true;
        }
      }

      sb.Append(m_strIPAddress);
      if (!omitPort)
      {
        sb.Append(":");
        sb.Append(iPort);
      }

      sb.Append(FrameworkBaseAddress);

      String strAddress = sb.ToString();
      RallarexTrace.Trace("Using URL: " + strAddress);
      return strAddress;
    }

    /// <summary>
    /// Unlike BuildAddress, this always writes the port. For example, m_iPort 443 with a secure
    /// connection gives Https + address + ":443" + IcsBaseAddress.
    /// </summary>
    private String BuildIcsAddress()
    {
        
        StringBuilder sb = new StringBuilder(256);
        if (m_bSecureConnection)
        {
            sb.Append(Https);
        }
        else
        {
            sb.Append(Http);
        }

        sb.Append(m_strIPAddress);
        sb.Append(":");
        sb.Append(m_iPort);

        sb.Append(IcsBaseAddress);


        String strAddress = sb.ToString();
        RallarexTrace.Trace("URL Used by PIMphony for DialByName of Unified Search: " + strAddress + "IcsUda");
        return strAddress;
    }
    /// <summary>
    /// Tests the primary URL from SetAddress(true) with FakeGetOxoTime. If that fails, it tries
    /// SetAddress(false); an empty secondary means there is nothing to fall back to. Only after a
    /// successful test is the real API version read and the clients switched. A failed secondary
    /// clears the stored URL so the next initialization starts over.
    /// </summary>
    private Int32 SetupConnectionString1(String strService)
    {
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;

      //trying first configuration
      RallarexTrace.Trace("Trying primary URL");
      m_strWebServiceUrl = SetAddress(true);
      m_xmlOxoService.Url = m_strWebServiceUrl + strService;
      // The clients are reset to VERSION_2 before the test, so the getOXOTime call runs on a known
      // client type whatever version was in use before.
      SetServiceVersion(OxoServiceVersion.VERSION_2, m_localNodeAccess);
      iError = FakeGetOxoTime();

      //trying second configuration if needed
      if (iError != (Int32)RallarexErrors.AEC_NO_ERROR)
      {
        RallarexTrace.Trace("Primary URL connection failed.");
        m_strWebServiceUrl = SetAddress(false);
        // With no secondary address, iError keeps the primary test's failure code, and that code
        // is returned.
        if (m_strWebServiceUrl.Length == 0)
        {
          RallarexTrace.Trace("No secondary address to try.");
        }
        else
        {
          RallarexTrace.Trace("Trying secondary URL");
          m_xmlOxoService.Url = m_strWebServiceUrl + strService;
          iError = FakeGetOxoTime();
          if (iError != (Int32)RallarexErrors.AEC_NO_ERROR)
          {
            m_strWebServiceUrl = String.Empty;
            RallarexTrace.Trace("Secondary URL connection failed.");
          }
        }
      }
      if (iError == (Int32)RallarexErrors.AEC_NO_ERROR)
      {
        OxoServiceVersion version = DetermineOxoServiceVersion(m_localNodeAccess);
        SetServiceVersion(version, m_localNodeAccess);
      }

      return iError;
    }

    /// <summary>
    /// Maps m_iPort to a primary or secondary URL. For example, 30443 gives Https + address +
    /// ":30443" + FrameworkBaseAddress as primary and Http + address + ":8892" + BaseAddress as
    /// secondary. Any port outside 0, 443, 30443 and 80 gives Http + address + ":" + port +
    /// BaseAddress as primary and an empty secondary.
    /// </summary>
    private String SetAddress(Boolean bPrimaryParam)
    {
      String address = "";

      if ((m_iPort == 0) || (m_iPort == 443))
      {
        //https:
        // port=443 => use primary url
        // port=8892 => use secondary url
        if (bPrimaryParam)
          address = Https + m_strIPAddress + ":443" + FrameworkBaseAddress;
        else
          address = Http + m_strIPAddress + ":8892" + BaseAddress;
      }
      else if (m_iPort == 30443)
      {
        //https:
        // port=30443 => use primary url
        // port=8892 => use secondary url
        if (bPrimaryParam)
          address = Https + m_strIPAddress + ":" + m_iPort + FrameworkBaseAddress;
        else
          address = Http + m_strIPAddress + ":8892" + BaseAddress;
      }
      else if (m_iPort == 80)
      {
        //http:
        // port=80 => use primary url 
        // port=8892 => use secondary url
        if (bPrimaryParam)
          address = Http + m_strIPAddress + FrameworkBaseAddress;
        else
          address = Http + m_strIPAddress + ":8892" + BaseAddress;
      }
      else
      {
        //http:
        // port=x => use primary url
        // port=8892 => (no need, use primary url)
        if (bPrimaryParam)
          address = Http + m_strIPAddress + ":" + m_iPort + BaseAddress;
        else
          address = String.Empty;
      }

      RallarexTrace.Trace("Using URL: " + address);

      return address;
    }

    /// <summary>
    /// Only port 80 selects plain HTTP with no port. Every other value, including 0 and 30443,
    /// gives HTTPS on port 443 followed by MgtSrvAddress.
    /// </summary>
    private String SetMgtServerAddress()
    {
      String address = "";

      if (m_iPort == 80)
      {
        address = "http://" + m_strIPAddress + MgtSrvAddress;
      }
      else
      {
        //https:
        // port=443 => use main url
        address = "https://" + m_strIPAddress + ":443" + MgtSrvAddress;
      }
      return address;
    }

    /// <summary>
    /// Calls getOXOTime on m_xmlOxoService only to get a status code. Any of the listed codes
    /// counts as a reachable server and becomes AEC_NO_ERROR. Other status codes are returned
    /// unchanged, and exceptions are turned into error codes by ManageException.
    /// </summary>
    private Int32 FakeGetOxoTime()
    {
      //this method tries to get elderix OXO time, using getOXOTime web service method.
      //The goal is to retrieve the elderix error code.
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;
      try
      {
        RallarexTrace.Trace("FakeGetOXOTime");
        RallarexTrace.Trace(RallarexTrace.TraceNormal, "XmlOxoService.getOXOTime");
        OXOTimeResult otr = m_xmlOxoService.getOXOTime("");
        iError = otr.status.code;

        //checking those codes
        if ((iError == (Int32)ElderixErrors.TESTSAVAILABLE) ||
            (iError == (Int32)ElderixErrors.RIGHT) ||
            (iError == (Int32)ElderixErrors.NOCLASS) ||
            (iError == (Int32)ElderixErrors.XOREMOTETOOLDLICENSE) ||
            (iError == (Int32)ElderixErrors.SETDATANOTAUTHORISED) ||
            (iError == (Int32)ElderixErrors.AEC_NO_ERROR))
        {
          RallarexTrace.Trace("FakeGetOXOTime returning success (getOXOTime returned: " + iError + ")");
          iError = (Int32)RallarexErrors.AEC_NO_ERROR;
        }
      }
      catch (Exception e)
      {
        iError = RallarexError.ManageException(e);
      }

      return iError;
    }

    /// <summary>
    /// Switches the clients to VERSION_2 first, so getAPIVersion runs through a VERSION_2 client.
    /// It then maps the returned string with OxoServiceVersion.FromAPIVersion. Exceptions from the
    /// call are not caught here and reach the caller, which decides whether setup failed.
    /// </summary>
    private static OxoServiceVersion DetermineOxoServiceVersion(NodeAccess nodeAccess)
    {
      Log log = new Log();

      OxoServiceVersion version = OxoServiceVersion.VERSION_2;

      // Setting any service version first
      SetServiceVersion(OxoServiceVersion.VERSION_2, nodeAccess);

      // Getting API version
      RallarexTrace.Trace(RallarexTrace.TraceNormal, "XmlOxoService.getAPIVersion");
      String apiVersion = nodeAccess.xmlOxoService.getAPIVersion("0");
      // Each version lookup sets the trace verbosity to TraceNormal, whatever level was set
      // before.
      RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.TraceNormal);
      RallarexTrace.Trace(RallarexTrace.TraceNormal, "apiVersion : " + apiVersion);

      // Determine target version
      version = OxoServiceVersion.FromAPIVersion(apiVersion);

      return version;
    }

    /// <summary>
    /// Sets the version on the oxo, phone and uda factories. When the version differs from the oxo
    /// factory's previous one, each existing client is rebuilt from its factory with the same
    /// Proxy, Url and Timeout, and the old client is disposed. For example, moving from VERSION_2
    /// to VERSION_1 replaces all three clients, while a second call with VERSION_1 replaces none.
    /// </summary>
    private static void SetServiceVersion(OxoServiceVersion version, NodeAccess nodeAccess)
    {
      ServiceVersion previousVersion = nodeAccess.oxoServiceFactory.version;
      nodeAccess.oxoServiceFactory.version = version;
      // A null client is skipped. It will later be created from a factory that already carries the
      // new version.
      if ((nodeAccess.xmlOxoService != null) && (previousVersion != (ServiceVersion) version))
      {
        // The underlying service's type has changed
        // We must create a new one to avoid get-set versions mix
        XmlOxoService xmlOxoService = nodeAccess.oxoServiceFactory.CreateXmlOxoService();
        xmlOxoService.Proxy   = nodeAccess.xmlOxoService.Proxy;
        xmlOxoService.Url     = nodeAccess.xmlOxoService.Url;
        xmlOxoService.Timeout = nodeAccess.xmlOxoService.Timeout;
        nodeAccess.xmlOxoService.Dispose();
        nodeAccess.xmlOxoService = xmlOxoService;
      }

      // Phone and UDA clients use VERSION_1 only when the oxo version is VERSION_1; every other
      // oxo version maps to their VERSION_2.
      PhoneServiceVersion phoneServiceVersion = PhoneServiceVersion.VERSION_2;
      if ((ServiceVersion) version == (ServiceVersion) OxoServiceVersion.VERSION_1)
      {
        phoneServiceVersion = PhoneServiceVersion.VERSION_1;
      }
      nodeAccess.phoneServiceFactory.version = phoneServiceVersion;
      if ((nodeAccess.xmlPhoneService != null) && (previousVersion != (ServiceVersion) version))
      {
        // The underlying service's type has changed
        // We must create a new one to avoid get-set versions mix
        XmlPhoneService xmlPhoneService = nodeAccess.phoneServiceFactory.CreateXmlPhoneService();
        xmlPhoneService.Proxy   = nodeAccess.xmlPhoneService.Proxy; 
        xmlPhoneService.Url     = nodeAccess.xmlPhoneService.Url;   
        xmlPhoneService.Timeout = nodeAccess.xmlPhoneService.Timeout;
        nodeAccess.xmlPhoneService.Dispose();
        nodeAccess.xmlPhoneService = xmlPhoneService;
      }

      UdaServiceVersion udaServiceVersion = UdaServiceVersion.VERSION_2;
      if ((ServiceVersion)version == (ServiceVersion)OxoServiceVersion.VERSION_1)
      {
          udaServiceVersion = UdaServiceVersion.VERSION_1;
      }
      nodeAccess.udaServiceFactory.version = udaServiceVersion;
      if ((nodeAccess.icsUdaService != null) && (previousVersion != (ServiceVersion)version))
      {
          // The underlying service's type has changed
          // We must create a new one to avoid get-set versions mix
          IcsUdaService icsUdaService = nodeAccess.udaServiceFactory.CreateIcsUdaService();
          icsUdaService.Proxy = nodeAccess.icsUdaService.Proxy;
          icsUdaService.Url = nodeAccess.icsUdaService.Url;
          icsUdaService.Timeout = nodeAccess.icsUdaService.Timeout;
          nodeAccess.icsUdaService.Dispose();
          nodeAccess.icsUdaService = icsUdaService;
      }
    }

    /// <summary>
    /// Prepares every client held by a remote NodeAccess. Missing factories start at VERSION_2 and
    /// missing clients are created from them. URLs come from nodeAccess.strWebServiceUrl, and
    /// IcsUda uses that base URL rather than BuildIcsAddress. Timeout and proxy settings are
    /// applied on every call, and errors are returned as codes, as in InitConnection.
    /// </summary>
    private Int32 InitRemoteConnection(NodeAccess nodeAccess)
    {
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;

      try
      {
        //creation of the XmlOxo service if it is not already done
        if (nodeAccess.oxoServiceFactory == null)
          nodeAccess.oxoServiceFactory = new OxoServiceFactory(OxoServiceVersion.VERSION_2);
        if (nodeAccess.phoneServiceFactory == null)
          nodeAccess.phoneServiceFactory = new PhoneServiceFactory(PhoneServiceVersion.VERSION_2);
        if (nodeAccess.udaServiceFactory == null)
            nodeAccess.udaServiceFactory = new UdaServiceFactory(UdaServiceVersion.VERSION_2);

        bool newInstanceCreated = false;
        if (nodeAccess.xmlOxoService == null)
        {
          nodeAccess.xmlOxoService = nodeAccess.oxoServiceFactory.CreateXmlOxoService();
          newInstanceCreated = true;
        }
        //creation of the XmlPhone service if it is not already done
        if (nodeAccess.xmlPhoneService == null)
        {
          nodeAccess.xmlPhoneService = nodeAccess.phoneServiceFactory.CreateXmlPhoneService();
          newInstanceCreated = true;
        }
        //creation of the IcsUda service if it is not already done
        if (nodeAccess.icsUdaService == null)
            {
                nodeAccess.icsUdaService = nodeAccess.udaServiceFactory.CreateIcsUdaService();
                newInstanceCreated = true;
            }

        if (nodeAccess.xmlAdminService == null)
        {
          nodeAccess.xmlAdminService = (XmlAdminService)RetryProxy.CreateProxy(typeof(XmlAdminService));
          newInstanceCreated = true;
        }

        if (nodeAccess.mgtSrvService == null)
        {
          nodeAccess.mgtSrvService = new SessionManager();
          newInstanceCreated = true;
        }
        // ConfigProxy runs only when at least one client was newly created in this call. The proxy
        // settings below are still applied on every call.
        if (newInstanceCreated)
        {
          ConfigProxy(nodeAccess);
        }

        //update the XMLOXO service attributes
        nodeAccess.xmlOxoService.Timeout = m_iTimeOut;

        //update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          //needs a new proxy
          nodeAccess.xmlOxoService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if ((m_strProxyLogin != null) && (m_strProxyLogin.Length != 0))
          {
            nodeAccess.xmlOxoService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        // As for the local node, an empty stored URL starts a test through
        // SetupRemoteConnectionString. On failure the method returns before the other clients
        // receive URLs.
        if ((nodeAccess.strWebServiceUrl == null) || (nodeAccess.strWebServiceUrl.Length == 0))
        {
          iError = SetupRemoteConnectionString("XmlOxo", nodeAccess);
          if (iError != (Int32)RallarexErrors.AEC_NO_ERROR)
            return iError;
        }
        else
        {
          nodeAccess.xmlOxoService.Url = nodeAccess.strWebServiceUrl + "XmlOxo";
        }

        //update the XMLPhone service attributes
        nodeAccess.xmlPhoneService.Url = nodeAccess.strWebServiceUrl + "XmlPhone";
        nodeAccess.xmlPhoneService.Timeout = m_iTimeOut;

        //update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          //needs a new proxy
          nodeAccess.xmlPhoneService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            nodeAccess.xmlPhoneService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        //update the IcsUda service attributes
        nodeAccess.icsUdaService.Url = nodeAccess.strWebServiceUrl + "IcsUda";
        nodeAccess.icsUdaService.Timeout = m_iTimeOut;

        //update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          //needs a new proxy
          nodeAccess.icsUdaService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            nodeAccess.icsUdaService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        // update the XMLAdmin service attributes
        nodeAccess.xmlAdminService.Url = nodeAccess.strWebServiceUrl + "XmlAdmin";
        nodeAccess.xmlAdminService.Timeout = m_iTimeOut;

        // update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
          // needs a new proxy
          nodeAccess.xmlAdminService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
          if (m_strProxyLogin.Length != 0)
          {
            nodeAccess.xmlAdminService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
          }
        }

        // update the Session Manager service attributes
        nodeAccess.mgtSrvService.Url = SetMgtServerRemoteAddress(nodeAccess);
        nodeAccess.mgtSrvService.Timeout = m_iTimeOut;

        // update the proxy attributes if needed
        if ((m_strProxyAddress.Length != 0) && (m_iProxyPort != 0))
        {
            // needs a new proxy
            nodeAccess.mgtSrvService.Proxy = new WebProxy(m_strProxyAddress, m_iProxyPort);
            if (m_strProxyLogin.Length != 0)
            {
                nodeAccess.mgtSrvService.Proxy.Credentials = new NetworkCredential(m_strProxyLogin, m_strProxyPassword);
            }
        }

        iError = (Int32)RallarexErrors.AEC_NO_ERROR;
      }
      catch (Exception e)
      {
        iError = RallarexError.ManageException(e);
      }
      return iError;
    }

    /// <summary>
    /// Tries a single URL with no fallback. On success it reads the node's API version and switches
    /// that node's clients. On failure it clears the stored URL so the next InitRemoteConnection
    /// tests the node again.
    /// </summary>
    private Int32 SetupRemoteConnectionString(String strService, NodeAccess nodeAccess)
    {
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;

      RallarexTrace.Trace("Trying primary URL for remote connection");
      nodeAccess.strWebServiceUrl = SetRemoteAddress(nodeAccess);
      nodeAccess.xmlOxoService.Url = nodeAccess.strWebServiceUrl + strService;
      SetServiceVersion(OxoServiceVersion.VERSION_2, nodeAccess);
      iError = FakeGetOxoTime();
       
      if (iError == (Int32)RallarexErrors.AEC_NO_ERROR)
      {
        OxoServiceVersion version = DetermineOxoServiceVersion(nodeAccess);
        SetServiceVersion(version, nodeAccess);
      }
      else
      {
        RallarexTrace.Trace("Primary URL for remote connection failed.");
        nodeAccess.strWebServiceUrl = String.Empty;
      }

      return iError;
    }

    /// <summary>
    /// An httpsPort of -1 selects HTTP, and the port is left out for -1, 0 or 80. Otherwise HTTPS
    /// is used, and the port is left out for 0 or 443. For example, httpsPort -1 with httpPort 8080
    /// gives Http + address + ":8080" + FrameworkBaseAddress, and httpsPort 0 gives Https + address
    /// + FrameworkBaseAddress.
    /// </summary>
    private static String SetRemoteAddress(NodeAccess nodeAccess)
    {
      String address = "";

      Int32 port = nodeAccess.httpPort;
      if (nodeAccess.httpsPort == -1)
      {
        port = nodeAccess.httpPort;
        if ((port == -1) || (port == 0) || (port == 80))
        {
          address = Http + nodeAccess.ipAddress + FrameworkBaseAddress;
        }
        else
        {
          address = Http + nodeAccess.ipAddress + ":" + port + FrameworkBaseAddress;
        }
      }
      else
      {
        port = nodeAccess.httpsPort;
        if ((port == 0) || (port == 443))
        {
          address = Https + nodeAccess.ipAddress + FrameworkBaseAddress;
        }
        else
        {
          address = Https + nodeAccess.ipAddress + ":" + port + FrameworkBaseAddress;
        }
      }

      RallarexTrace.Trace("Using URL for remote connection: " + address);

      return address;
    }

    /// <summary>
    /// Chooses the protocol from httpsPort, as SetRemoteAddress does, but never adds a port to the
    /// session manager address.
    /// </summary>
    private static String SetMgtServerRemoteAddress(NodeAccess nodeAccess)
    {
      String address = "";

      if (nodeAccess.httpsPort == -1)
      {
        address = Http + nodeAccess.ipAddress + MgtSrvAddress;
      }
      else
      {
        address = Https + nodeAccess.ipAddress + MgtSrvAddress;
      }

      RallarexTrace.Trace("Using URL for remote connection: " + address);

      return address;
    }

    /// <summary>
    /// Logs in again with the stored user name and password through LoginUser. A null or empty
    /// stored name returns AEC_UNKNOWN_ERROR without contacting the server. Exceptions are traced
    /// and turned into error codes.
    /// </summary>
    public Int32 ReLogin()
    {
      RallarexTrace.Trace("ReLogin : " + m_strLoginName);
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;
      
      try
      {
        if ((m_strLoginName == null) || (m_strLoginName.Length == 0))
        {
            RallarexTrace.Trace(RallarexTrace.TraceError, "The user Login Name is NULL or empty");
        }
        else
        {
          iError = LoginUser(m_strLoginName, m_strLoginPwd);
        }
      }
      catch (Exception e)
      {
          RallarexTrace.Trace(RallarexTrace.TraceError, "Login Failed");
          iError = RallarexError.ManageException(e);
      }
      return iError;
    }

    /// <summary>
    /// Same as ReLogin, but uses the stored admin credentials and LoginAdmin.
    /// </summary>
    private Int32 ReLoginAdmin()
    {
      RallarexTrace.Trace("ReLoginAdmin : " + m_strAdminLoginName);
      Int32 iError = (Int32)RallarexErrors.AEC_UNKNOWN_ERROR;

      try
      {
        if ((m_strAdminLoginName == null) || (m_strAdminLoginName.Length == 0))
        {
          RallarexTrace.Trace(RallarexTrace.TraceError, "The admin Login Name is NULL or empty");
        }
        else
        {
          iError = LoginAdmin(m_strAdminLoginName, m_strAdminLoginPwd);
        }
      }
      catch (Exception e)
      {
        RallarexTrace.Trace(RallarexTrace.TraceError, "Admin Login Failed");
        iError = RallarexError.ManageException(e);
      }
      return iError;
    }
    #endregion

    /// <summary>
    /// Returns 1 while an admin session id is held and 0 otherwise. m_strAdminSessionId must not be
    /// null, because its Length is read directly.
    /// </summary>
    public int GetCurrentPrivilageLevel()
    {
      int privilageLevel = 0;
      if (m_strAdminSessionId.Length != 0)
      {
        privilageLevel = 1;
      }
      return privilageLevel;
    }

    /// <summary>
    /// The setter stores the value as given. The getter fills an empty or null name on first use
    /// and caches it. Since the fallback is never empty, the registry is read again only if the
    /// name is later set back to empty.
    /// </summary>
    public String applicationName
    {
      set
      {
        m_applicationName = value;
      }
      get
      {
        if ((m_applicationName == null) || (m_applicationName.Length == 0))
        {
          //get the application name from the registry
          RegistryKey HKLM = Microsoft.Win32.Registry.LocalMachine;
          // OpenSubKey returns null when the key is missing, and the "as String" cast yields null
          // for a missing or non-string value. Either case falls through to the fixed default
          // name.
          RegistryKey registry = HKLM.OpenSubKey(@"SOFTWARE\Lormevan\4902\Install");
          String appname = (registry == null) ? null : registry.GetValue("4902ShortName") as String;
          if ((appname == null) || (appname.Length == 0))
          {
            m_applicationName = "PIMphony";
          }
          else
          {
            m_applicationName = appname;
          }
        }
        return m_applicationName;
      }
    }
  
  }
}
