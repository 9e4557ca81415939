/*
 * Maps one caller-facing object onto several OXO web service clients and keeps proxy settings,
 * session data and caches for users, the phone book and the call log. The constructor sets
 * process-wide HTTP and TLS behaviour and builds the local node's service clients. It then calls
 * ConfigProxy, which reads the proxy settings from the assembly config file once and applies them
 * to that node's clients. GetNodeAccess resolves a NodeId to the local node or to a remote node. A
 * remote node is created from network global data and cached only after its connection succeeds,
 * and ConfigProxy can be reused for each node with the same stored settings. The remaining helpers
 * raise node events and write a user profile or the global properties to the trace log.
 */
using System;
using System.Net;
using System.Net.Security;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Collections;

using GallaRen;
using GallaRen.Service;
using GallaRen.OxoServiceWrapper;

using TorviRen;

using JalteVio.PhoneServiceWrapper;
using JalteVio.MgtSrvService;
using JalteVio.UdaServiceWrapper;

using JalteVio.AdminService;
using JalteVio.AppService;


namespace JalteVio
{
    /// <summary>
    /// This class maps onto set of web services available on OXO and provides a unified interface for 
    /// any client to reach any functionality available on OXO.
    /// This interface also introduces a caching mechanism for User profiles and 
    /// call log entries in order to reduce traffic on the network.
    /// To enable synchronization of the cache, OXO has been designed to synchronize all parameters
    /// of enteprise, user profile and calllog using the Notify / NotifyResponse message pair.
    /// 
    /// WARNING:
    /// An application using this service is expected to be in sync with the state of the cache.
    /// CaocCSMapper relies upon Notify / NotifyResponse messages from OXO to sync up.
    /// If CaocCSMapper has not received any Notify message for 3 minutes, it considers that
    /// the cache is not up to date and does a GetUserProfile to refresh the content of the cache.
    /// Reading the User Profile from cache only ensures the fastest operation, but may not mirror
    /// the current value of the parameters as stored on OXO.
    /// 
    /// Usage:
    /// Applications can interact with CaocCSMapper using the PerformAction and GetAnswer method.
    /// Parameter List passed on from application must match one of the pre-defined format. 
    /// Following parameters are respected.
    /// 0.  Type of request,            int[1]          e.g.     0x40004
    /// 1.  IP address,                 string[255]             e.g. 203.0.113.144
    /// 2.  OXO session ID,             string[32]              e.g. t7frtu566
    //  3.  Http port                   int[4]
    /// 
    /// </summary>

    public partial class CaocCSMapper: IaocCentralServices, IDisposable, IQueryPrivilageLevel
	{
        /// <summary>
        /// URL scheme prefixes. A host and one of the port or path constants below are appended to
        /// them to build a service address.
        /// </summary>
        const string Http = "http://";
        const string Https = "https://";

        // To make all web services from OXO/DTMS available for your client application,
        // the correct url path (portion beginning after the Server name portion) must be as follows.
        // http://Server/<Base Address> to get a web service for all Web Service from OXO / DTMS 
        const string BaseAddress = "/services/";
        /// <summary>
        /// Service path prefixes. Each begins and ends with a slash, so it can be appended directly
        /// after a host and optional port.
        /// </summary>
        const string FrameworkBaseAddress = "/services/xmlsrv/services/";
        const string IcsBaseAddress = "/services/Ics/7.0/";
        const string MgtSrvAddress = "/services/mgtsrv/Ssmgr/SessionManager.asmx";
        /// <summary>
        /// Port suffixes include their leading colon so they can be concatenated straight after the
        /// host name.
        /// </summary>
        const string SecuredHttpPort = ":443";  //use new default secure port 443
        const string DirectPort = ":8892";
        const string FromApp = "OXOWebServices";
        const int MgtSrvTimeout = 120;

        // default timeout for services
        const int DEFAULT_TIMEOUT = 60000;

        /// <summary>
        /// Service clients and their factories. The local node's clients live in m_localNodeAccess,
        /// and remote node clients are kept per node in m_nodeAccess.
        /// </summary>
        private OxoServiceFactory m_oxoServiceFactory;
        private XmlOxoService m_xmlOxoService;
        private XmlAdminService m_xmlAdminService;
        private XmlAppService m_xmlAppService;
        private PhoneServiceFactory m_phoneServiceFactory;
        private XmlPhoneService m_xmlPhoneService;
        private UdaServiceFactory m_udaServiceFactory;
        private IcsUdaService m_icsUdaService;
        /// <summary>
        /// Remote node accesses keyed by NodeId. GetNodeAccess adds an entry only after
        /// InitRemoteConnection returns S_OK.
        /// </summary>
        private NodeAccessTable m_nodeAccess;
        /// <summary>
        /// Access object for the local node. It is built in the constructor with every service
        /// client already created, but with no IP address or ports.
        /// </summary>
        private NodeAccess m_localNodeAccess;
        private CSUserData m_UserData;
        private CSGlobalData m_GlobalData;
        private CSNetworkGlobalData m_NetworkGlobalData;
        private int m_iPort;
        private int m_iTimeOut;
        private int m_iProxyPort;
        /// <summary>
        /// Call log cache state. The constructor starts it empty, with a first index of 0 and a
        /// cache size of 10.
        /// </summary>
        private ArrayList m_vCallLog;
        private int m_iIndexFirstCallLogEntry;
        private int m_iCallLogCacheSize;
        private int m_iNumCallLogEntries;
        private ArrayList m_vUsers;
        private ArrayList m_vPhoneBook;
        private bool m_bUseDefaultProxy;
        private bool m_bByPassProxy;
        private bool m_bCustoProxy;
        private string m_strDefaultProxyAddr;
        private int m_iDefaultProxyPort;
        /// <summary>
        /// Set after the first ConfigProxy call, even if reading the config failed, so the config
        /// file is read at most once per instance.
        /// </summary>
        private bool m_bDefaultProxySettingsRead;
        /// <summary>
        /// Starts as UNDEFINED in the constructor.
        /// </summary>
        private ConnectionParametersType m_connectionParametersType;
        private bool m_bSecureConnection;
        /// <summary>
        /// The constructor defaults these to a secure connection on port 443.
        /// </summary>
        private bool m_bSuggestSecureConnection;
        private int m_iSuggestedPort;
        private Log m_GLog;
        
        // AocCentralServices specific events
        public event NodeAddedEventHandler nodeAddedEventHandler;	// OXO added to network
        public event NodeDeletedEventHandler nodeDeletedEventHandler; // OXO deleted from network

        /// <summary>
        /// Raises nodeAddedEventHandler with the node GUID. The null check makes the call a no-op
        /// when nobody has subscribed.
        /// </summary>
        private void OnNodeAdded(string nodeGuid)
        {
            if (nodeAddedEventHandler != null)
            {
                nodeAddedEventHandler(this, new NodeEventArgs(nodeGuid));
            }
        }
        /// <summary>
        /// Raises nodeDeletedEventHandler the same way OnNodeAdded does, doing nothing when there
        /// are no subscribers.
        /// </summary>
        private void OnNodeDeleted(string nodeGuid)
        {
            if (nodeDeletedEventHandler != null)
            {
                nodeDeletedEventHandler(this, new NodeEventArgs(nodeGuid));
            }
        }



        /// <summary>
        /// Session identifiers start empty. The separate operator and admin values allow two logins
        /// to be held at once.
        /// </summary>
        private string m_strSessionId = string.Empty; //operator session id
        private string m_strAdminSessionId = string.Empty; //admin user session id

        private string m_strIPAddress = string.Empty;
        private string m_strProxyAddress = string.Empty;
        private string m_strProxyLogin = string.Empty;
        private string m_strProxyPassword = string.Empty;

        private string m_strLoginName = string.Empty;
        private string m_strLoginPwd = string.Empty;

        private String m_strAdminLoginName = string.Empty;
        private String m_strAdminLoginPwd = string.Empty;
        private string m_strWebServiceUrl = string.Empty;

        private string m_applicationName = string.Empty;
        private string m_strMgtSrvSessionId = string.Empty;

        /// <summary>
        /// Constructor that creates an instance of CaocCSMapper.
        /// </summary>
        public CaocCSMapper()
        {
            // Any exception in this block is traced and passed to ManageException and is not
            // rethrown. Fields after the failing step then keep their default values, so the
            // instance can be partly built.
            try
            {
              
                // Traces the calling assembly's name and location to help identify which client
                // built the mapper.
                System.Reflection.Assembly myAssembly = System.Reflection.Assembly.GetCallingAssembly();
                RallarexTrace.Trace("Building CaocCSMapper");
                RallarexTrace.Trace("    (" + myAssembly.FullName + ")");
                RallarexTrace.Trace("    (" + myAssembly.CodeBase + ")");
              
                // ServicePointManager settings are process-wide, so they affect every HTTP request
                // in the application domain, not just this instance's clients. The last assignment
                // of the callback wins.
                ServicePointManager.ServerCertificateValidationCallback =
                   new RemoteCertificateValidationCallback(ValidateCertificate);
                // With Expect100Continue off, POST bodies are sent at once instead of waiting for
                // a 100-Continue reply from the server.
                ServicePointManager.Expect100Continue = false;
                //2012/01/11 decide not to use Nagle's algorithm. This allows TCP/IP to send data without trying to consolidate before sending
                ServicePointManager.UseNagleAlgorithm = false;
                // Only TLS 1.1 and 1.2 are offered, so an HTTPS handshake with a server that
                // supports only older protocols fails.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

                // use default for proxy... can be overwritten with setProxy
                m_bUseDefaultProxy = false;
                m_bByPassProxy = false;
                m_bCustoProxy = false;
                m_strDefaultProxyAddr = "127.0.0.1";
                m_iDefaultProxyPort = 3128;
                m_bDefaultProxySettingsRead = false;

                m_connectionParametersType = ConnectionParametersType.UNDEFINED;

                // by default try with secure connection
                m_bSuggestSecureConnection = true;
                m_iSuggestedPort = 443;

                // Each service client of the local node comes from a version-2 factory. The admin
                // client is built through RetryProxy.CreateProxy instead.
                m_localNodeAccess = new LocalNodeAccess(this);
                m_localNodeAccess.local = true;
                m_localNodeAccess.oxoServiceFactory = new OxoServiceFactory(OxoServiceVersion.VERSION_2);
                m_localNodeAccess.xmlOxoService = m_localNodeAccess.oxoServiceFactory.CreateXmlOxoService();
                m_localNodeAccess.phoneServiceFactory = new PhoneServiceFactory(PhoneServiceVersion.VERSION_2);
                m_localNodeAccess.xmlPhoneService = m_localNodeAccess.phoneServiceFactory.CreateXmlPhoneService();
                m_localNodeAccess.udaServiceFactory = new UdaServiceFactory(UdaServiceVersion.VERSION_2);
                m_localNodeAccess.icsUdaService = m_localNodeAccess.udaServiceFactory.CreateIcsUdaService();
                m_localNodeAccess.xmlAdminService = (XmlAdminService)RetryProxy.CreateProxy(typeof(XmlAdminService));

                m_localNodeAccess.mgtSrvService = new SessionManager();
                // a remote node has been designated as the connection node designated by user
                // initially no remote node is selected
                m_localNodeAccess.ipAddress = String.Empty;
                // Ports stay 0 and the URL stays empty until a connection node is set up
                // elsewhere.
                m_localNodeAccess.httpPort = 0;
                m_localNodeAccess.httpsPort = 0;
                m_localNodeAccess.strWebServiceUrl = string.Empty;

                // prepare the remote node access...
                m_nodeAccess = new NodeAccessTable();
				
                    // Must be created before ConfigProxy on the next line, because ConfigProxy
                    // sets this client's Proxy when it configures the local node.
                    m_xmlAppService = (XmlAppService)RetryProxy.CreateProxy(typeof(XmlAppService));

                // Applies the proxy settings to the local node's clients. The return code is not
                // checked here.
                ConfigProxy();

                // Call log, phone book and user lists start empty. The call log counters start at
                // the first slot, with room for 10 entries.
                m_vCallLog = new ArrayList();
                m_iIndexFirstCallLogEntry = 0;
                m_iCallLogCacheSize = 10;
                m_iNumCallLogEntries = 0;

                m_vPhoneBook = new ArrayList();
                m_vUsers = new ArrayList();

                m_strSessionId = string.Empty;
                m_UserData = new CSUserData();
                m_GlobalData = new CSGlobalData();
                m_NetworkGlobalData = new CSNetworkGlobalData();

                m_strProxyAddress = string.Empty;

                m_GLog = new Log();
            }
            catch (Exception e)
            {
                // Level-4 trace for a failed construction. ManageException's return code is
                // discarded because a constructor cannot return it.
                RallarexTrace.Trace(4, "Cannot create instance of CaocCSMapper");
                RallarexError.ManageException(e);
            }
        }

        //This is made available in this assembly so that all service classes
        //can import this delegate callback
        private bool ValidateCertificate(	
            Object sender,
            X509Certificate certificate,
            X509Chain chain,
            SslPolicyErrors sslPolicyErrors)
        {
           // Accepts a server certificate only when SSL reported no policy errors. A name
           // mismatch, an unavailable certificate or a chain error makes the HTTPS call fail.
           return sslPolicyErrors == SslPolicyErrors.None;
        }


        /// <summary>
        /// Convenience overload that configures the local node's clients.
        /// </summary>
        private int ConfigProxy()
        {
           return ConfigProxy(m_localNodeAccess);
        }

        /// <summary>
        /// Sets the Proxy of each service client in nodeAccess from the stored settings and returns
        /// S_OK, or ManageException's code on an exception. Precedence is system default proxy,
        /// then custom proxy, then no proxy at all. The application service is only touched for the
        /// local node, because it is a single field shared by the instance and not part of
        /// NodeAccess.
        /// </summary>
        private int ConfigProxy(NodeAccess nodeAccess)
        {
            int i32Ret = RallarexError.REJ_CS_INTERNAL_ERROR;
            try
            {
                // The config file is read only on the first call. Later calls, including those for
                // remote nodes, reuse the stored values.
                if (!m_bDefaultProxySettingsRead)
                {
                    try
                    {
                        // All values are read into locals first and assigned to the fields only
                        // afterwards. An exception during any read therefore leaves all five
                        // settings at their constructor defaults rather than half-updated.
                        AssemblySettings assemblySettings = new AssemblySettings();
                        RallarexTrace.Trace("Reading JalteVio config file");
                        // Comparison with "true" is exact and case-sensitive, so "True" or "1"
                        // counts as false.
                        bool bUseDefaultProxy = assemblySettings["usedefaultproxy"].Equals("true");
                        bool bByPassProxy = assemblySettings["bypasslocal"].Equals("true");
                        bool bUseProxy = assemblySettings["usecustomizedproxy"].Equals("true");
                        string strProxyAddress = assemblySettings["proxyaddress"];
                        int iProxyPort = 0;
                        // An empty proxyport keeps port 0. A non-numeric value throws
                        // FormatException, which the catch below turns into the defaults.
                        if (assemblySettings["proxyport"].Length != 0)
                        {
                            iProxyPort = Convert.ToInt32(assemblySettings["proxyport"]);
                        }
                        m_bUseDefaultProxy = bUseDefaultProxy;
                        m_bByPassProxy = bByPassProxy;
                        m_bCustoProxy = bUseProxy;
                        m_strDefaultProxyAddr = strProxyAddress;
                        m_iDefaultProxyPort = iProxyPort;
                    }
                    catch (Exception)
                    {
                        // The failure is only traced. The defaults set in the constructor remain
                        // in effect.
                        RallarexTrace.Trace("Failed to read config file. Default settings will be used");
                    }
                }
                // Set even after a failed read, so a broken config file is not retried on later
                // calls.
                m_bDefaultProxySettingsRead = true;

                RallarexTrace.Trace("-->Use Default Proxy : " + m_bUseDefaultProxy);
                RallarexTrace.Trace("-->ByPass Local Addr : " + m_bByPassProxy);	
                RallarexTrace.Trace("-->Customized Proxy  : " + m_bCustoProxy);
                RallarexTrace.Trace("-->Proxy Address     : " + m_strDefaultProxyAddr);
                RallarexTrace.Trace("-->Proxy Port        : " + m_iDefaultProxyPort);

               

                // Wraps the system default proxy's address in a new WebProxy and applies the
                // bypass-local flag to every client.
                if (m_bUseDefaultProxy)
                {
                    ((ServiceWrapper)nodeAccess.xmlOxoService).Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, m_bByPassProxy);
                    nodeAccess.xmlPhoneService.Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, m_bByPassProxy);
                    nodeAccess.icsUdaService.Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, m_bByPassProxy);
                    nodeAccess.xmlAdminService.Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, m_bByPassProxy);
                    nodeAccess.mgtSrvService.Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, m_bByPassProxy);
                    // Reference comparison. Only the local node's access object carries the shared
                    // application service.
                    if (nodeAccess == m_localNodeAccess)
                    {
                        m_xmlAppService.Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, m_bByPassProxy);
                    }
                }
                else if (m_bCustoProxy)
                {
                    // With the custom proxy selected but an empty address, no Proxy is assigned
                    // and the clients keep whatever proxy they already had.
                    if (m_strDefaultProxyAddr.Length != 0)
                    {
                        if (m_iProxyPort > -1)
                        {
                            // We should use the new form including the port in the Uri
                            string ProxyUri = Http + m_strDefaultProxyAddr + ":" + m_iDefaultProxyPort + "/";
                            ((ServiceWrapper)nodeAccess.xmlOxoService).Proxy = new WebProxy(ProxyUri, m_bByPassProxy);
                            nodeAccess.xmlPhoneService.Proxy = new WebProxy(ProxyUri, m_bByPassProxy);
                            nodeAccess.icsUdaService.Proxy = new WebProxy(ProxyUri, m_bByPassProxy);
                            nodeAccess.xmlAdminService.Proxy = new WebProxy(ProxyUri, m_bByPassProxy);
                            nodeAccess.mgtSrvService.Proxy = new WebProxy(ProxyUri, m_bByPassProxy);
                            if (nodeAccess == m_localNodeAccess)
                            {
                                m_xmlAppService.Proxy = new WebProxy(ProxyUri, m_bByPassProxy);
                            }
                        }
                        else
                        {
                            ((ServiceWrapper)nodeAccess.xmlOxoService).Proxy = new WebProxy(m_strDefaultProxyAddr, m_iDefaultProxyPort);
                            // This branch uses the host and port WebProxy constructor, which
                            // applies no bypass-local flag.
                            nodeAccess.xmlPhoneService.Proxy = new WebProxy(m_strDefaultProxyAddr, m_iDefaultProxyPort);
                            nodeAccess.icsUdaService.Proxy = new WebProxy(m_strDefaultProxyAddr, m_iDefaultProxyPort);
                            nodeAccess.xmlAdminService.Proxy = new WebProxy(m_strDefaultProxyAddr, m_iDefaultProxyPort);
                            nodeAccess.mgtSrvService.Proxy = new WebProxy(m_strDefaultProxyAddr, m_iDefaultProxyPort);
                            if (nodeAccess == m_localNodeAccess)
                            {
                                m_xmlAppService.Proxy = new WebProxy(m_strDefaultProxyAddr, m_iDefaultProxyPort);
                            }
                        }
                    }
                }
                else
                {
                    ((ServiceWrapper)nodeAccess.xmlOxoService).Proxy = new WebProxy();
                    // A WebProxy with no address sends requests directly. It also overrides any
                    // system proxy the client would otherwise pick up.
                    nodeAccess.xmlPhoneService.Proxy = new WebProxy();
                    nodeAccess.icsUdaService.Proxy = new WebProxy();
                    nodeAccess.xmlAdminService.Proxy = new WebProxy();
                    nodeAccess.mgtSrvService.Proxy = new WebProxy();
                    if (nodeAccess == m_localNodeAccess)
                    {
                        m_xmlAppService.Proxy = new WebProxy();
                    }
                }
                // S_OK is returned even when the custom proxy branch assigned nothing because the
                // address was empty.
                i32Ret = RallarexError.S_OK;
            }
            catch (Exception e)
            {
               // ManageException converts the exception into the error code returned to the
               // caller.
               i32Ret = RallarexError.ManageException(e);
            }
            return i32Ret;
        }

        /// <summary>
        /// Resolves nodeId to a ready NodeAccess and returns the connection result. The local node
        /// goes through InitConnection, and a cached remote node through InitRemoteConnection. An
        /// unknown node is built from the network global data, but only if connect is true.
        /// nodeAccess is null and the result is REJ_CS_INTERNAL_ERROR when the network data is
        /// missing, the node is unknown or connect is false.
        /// </summary>
        private int GetNodeAccess(NodeId nodeId, Boolean connect, out NodeAccess nodeAccess)
        {
            int i32Ret = RallarexError.REJ_CS_INTERNAL_ERROR;
            nodeAccess = null;
            // Without network global data, no node can be resolved and the internal error code is
            // returned.
            if (m_NetworkGlobalData != null)
            {
                // The local node is recognised by comparison with localNodeId. It is always served
                // by m_localNodeAccess and never entered into m_nodeAccess.
                if (m_NetworkGlobalData.localNodeId.Equals(nodeId))
                {
                    nodeAccess = m_localNodeAccess;
                    i32Ret = InitConnection();
                }
                else if (m_nodeAccess.ContainsKey(nodeId))
                {
                    nodeAccess = m_nodeAccess[nodeId];
                    i32Ret = InitRemoteConnection(nodeAccess);
                }
                else
                {
                    //else, retrieve node attributes from network global data, and if it's a known OXO node, 
                    // then add it to the list of available remote node access.
                    CSGlobalData nodeGlobalData = m_NetworkGlobalData.findNode(nodeId);
                    if (nodeGlobalData != null)
                    {
                        // With connect false, an uncached node is neither created nor cached, and
                        // the call returns the internal error code.
                        if (connect)
                        {
                            NodeAccess newNodeAccess = new NodeAccess();
                            String strIpAddress;
                            int iHttpPort, iHttpsPort, iPropAttr;
                            // IP address, HTTP port and HTTPS port are read in that order. Each
                            // must both succeed and be readable at the current privilege level
                            // before the next is tried, and the first failure is only traced.
                            i32Ret = nodeGlobalData.getStringPropertyByName("IPaddress", out strIpAddress, out iPropAttr);
                            if (i32Ret != RallarexError.S_OK || CSProperty.IsReadable(iPropAttr, GetCurrentPrivilageLevel()) == false)
                            {
                                RallarexTrace.Trace("Couldn't get IP Address for node");
                            }
                            else
                            {
                                i32Ret = nodeGlobalData.getIntPropertyByName("HttpPort", out iHttpPort, out iPropAttr);
                                if (i32Ret != RallarexError.S_OK || CSProperty.IsReadable(iPropAttr, GetCurrentPrivilageLevel()) == false)
                                {
                                    RallarexTrace.Trace("Couldn't get HTTP port for node");
                                }
                                else
                                {
                                    i32Ret = nodeGlobalData.getIntPropertyByName("HttpsPort", out iHttpsPort, out iPropAttr);
                                    if (i32Ret != RallarexError.S_OK || CSProperty.IsReadable(iPropAttr, GetCurrentPrivilageLevel()) == false)
                                    {
                                        RallarexTrace.Trace("Couldn't get HTTPS port for node");
                                    }
                                    else
                                    {
                                        // Only the address and ports are set here. The service
                                        // clients and URL of the new access are left to
                                        // InitRemoteConnection.
                                        newNodeAccess.ipAddress = strIpAddress;
                                        newNodeAccess.httpPort = iHttpPort;
                                        newNodeAccess.httpsPort = iHttpsPort;

                                        i32Ret = InitRemoteConnection(newNodeAccess);
                                        // The node is cached and returned only on a successful
                                        // connection, so a failed attempt is retried from scratch
                                        // on the next call.
                                        if (i32Ret == RallarexError.S_OK)
                                        {
                                            m_nodeAccess[nodeId] = newNodeAccess;
                                            nodeAccess = newNodeAccess;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            // Returns the last status reached, with nodeAccess set only on the success paths.
            return i32Ret;
        }



        //-----------------------------------------------------------------------------------------
        // Convenience methods to print available parameters
        //-----------------------------------------------------------------------------------------	
        private void printOxoUserProfile(OXOuserProfile profile)
        {
            // Writes each profile field at trace level 1 and the notification options at level 0.
            // Any exception not caught by an inner handler, such as ToString on a null field,
            // jumps to the outer catch and skips every remaining line.
            try
            {
                String strLogEntry = "name                     ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("name").ToString());
                strLogEntry = "firstName                ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("firstName").ToString());
                strLogEntry = "loginName                ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("loginName").ToString());
                strLogEntry = "mainNumber               ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("mainNumber").ToString());
                strLogEntry = "nomadic                ";
                // Parse failures are traced at level 3 and leave the default of 0, which prints as
                // "No". The later fields default to -1, which prints as "UNKNOWN".
                int iNomadic = 0;
                try
                {
                    iNomadic = Convert.ToInt32(((FieldAccessor)profile).getFieldValue("nomadic"));
                }
                catch (ArgumentException ae)
                {
                    RallarexTrace.Trace(3, ae.ToString());
                }
                catch (FormatException fe)
                {
                    RallarexTrace.Trace(3, fe.ToString());
                }
                catch (OverflowException oe)
                {
                    RallarexTrace.Trace(3, oe.ToString());
                }
                // Only the value 1 prints Yes. Any other value, including a failed parse, prints
                // No.
                if (iNomadic == 1)
                {
                    RallarexTrace.Trace(1, strLogEntry + "Yes");
                }
                else
                {
                    RallarexTrace.Trace(1, strLogEntry + "No");
                }
                strLogEntry = "PIMphony_currentVersion";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("pimphony_currentVersion").ToString());
                // Profile codes 0 to 3 map to BASIC, PRO, TEAM and OPERATOR. Anything else,
                // including the -1 left by a failed parse, prints UNKNOWN.
                int iProfile = -1;
                strLogEntry = "PIMphony_profil        ";
                try
                {
                    iProfile = Convert.ToInt32(((FieldAccessor)profile).getFieldValue("pimphony_profil"));
                }
                catch (ArgumentException ae)
                {
                    RallarexTrace.Trace(3, ae.ToString());
                }
                catch (FormatException fe)
                {
                    RallarexTrace.Trace(3, fe.ToString());
                }
                catch (OverflowException oe)
                {
                    RallarexTrace.Trace(3, oe.ToString());
                }
                switch (iProfile)
                {
                    case 0:
                        RallarexTrace.Trace(1, strLogEntry + "BASIC");
                        break;
                    case 1:
                        RallarexTrace.Trace(1, strLogEntry + "PRO");
                        break;

                    case 2:
                        RallarexTrace.Trace(1, strLogEntry + "TEAM");
                        break;
                    case 3:
                        RallarexTrace.Trace(1, strLogEntry + "OPERATOR");
                        break;
                    default:
                        RallarexTrace.Trace(1, strLogEntry + "UNKNOWN");
                        break;
                }

                // Topology 0 prints DIRECT and 1 prints TAPI21. Other values print UNKNOWN.
                int iTopo = -1;
                strLogEntry = "PIMphony_topology      ";
                try
                {
                    iTopo = Convert.ToInt32(((FieldAccessor)profile).getFieldValue("pimphony_topology"));
                }
                catch (ArgumentException ae)
                {
                    RallarexTrace.Trace(3, ae.ToString());
                }
                catch (FormatException fe)
                {
                    RallarexTrace.Trace(3, fe.ToString());
                }
                catch (OverflowException oe)
                {
                    RallarexTrace.Trace(3, oe.ToString());
                }
                switch (iTopo)
                {
                    case 0:
                        RallarexTrace.Trace(1, strLogEntry + "DIRECT");
                        break;
                    case 1:
                        RallarexTrace.Trace(1, strLogEntry + "TAPI21");
                        break;
                    default:
                        RallarexTrace.Trace(1, strLogEntry + "UNKNOWN");
                        break;
                }

                // Type 0 is a physical set and 1 is a PC-based set. Only type 1 also logs the MAC
                // address field.
                int iType = -1;
                strLogEntry = "PIMphony_type          ";
                try
                {
                    iType = Convert.ToInt32(((FieldAccessor)profile).getFieldValue("pimphony_type"));
                }
                catch (ArgumentException ae)
                {
                    RallarexTrace.Trace(3, ae.ToString());
                }
                catch (FormatException fe)
                {
                    RallarexTrace.Trace(3, fe.ToString());
                }
                catch (OverflowException oe)
                {
                    RallarexTrace.Trace(3, oe.ToString());
                }
                switch (iType)
                {
                    case 0:
                        RallarexTrace.Trace(1, strLogEntry + "Physical set");
                        break;
                    case 1:
                        RallarexTrace.Trace(1, strLogEntry + "Multimedia PC-based set");
                        // The label is switched before tracing so the MAC address line gets its
                        // own heading.
                        strLogEntry = "PIMphony_macAddress    ";
                        RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("pimphony_macAddress").ToString());
                        break;
                    default:
                        RallarexTrace.Trace(1, strLogEntry + "UNKNOWN");
                        break;
                }

                strLogEntry = "setType                ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("setType").ToString());

                strLogEntry = "PIMphony_installedVersion";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("pimphony_installedVersion").ToString());
                strLogEntry = "PIMphony_state           ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("pimphony_state").ToString());

                strLogEntry = "tandemNumber             ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("tandemNumber").ToString());
                strLogEntry = "User_state               ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("user_state").ToString());

                strLogEntry = "emailAddress             ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("emailAddress").ToString());
                strLogEntry = "emailNotificationAddress ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("emailNotificationAddress").ToString());

                strLogEntry = "OnlineUpdate_auto        ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("onlineUpdate_auto").ToString());
                strLogEntry = "OnlineUpdate_byUser      ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("onlineUpdate_byUser").ToString());
                strLogEntry = "OnlineUpdate_check       ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("onlineUpdate_check").ToString());
                strLogEntry = "OnlineUpdate_enabled     ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("onlineUpdate_enabled").ToString());
                strLogEntry = "OnlineUpdate_toBeUpdated ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("onlineUpdate_toBeUpdated").ToString());

                strLogEntry = "vmailNumber              ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("vmailNumber").ToString());
                strLogEntry = "vmailType                ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("vmailType").ToString());
                // OXO83748
                strLogEntry = "Extension1               ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("extension1").ToString());
                strLogEntry = "Extension2               ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("extension2").ToString());
                strLogEntry = "Extension3               ";
                RallarexTrace.Trace(1, strLogEntry + ((FieldAccessor)profile).getFieldValue("extension3").ToString());

                // These options are read straight from the profile object rather than through
                // FieldAccessor, and are traced at level 0.
                RallarexTrace.Trace(0, "callNotificationOptions");
                RallarexTrace.Trace(0, "-->external: " + profile.callNotificationOptions.external);
                RallarexTrace.Trace(0, "-->incoming : " + profile.callNotificationOptions.incoming);
                RallarexTrace.Trace(0, "-->internal : " + profile.callNotificationOptions.@internal);
                RallarexTrace.Trace(0, "-->notify : " + profile.callNotificationOptions.notify);
                RallarexTrace.Trace(0, "-->outgoing: " + profile.callNotificationOptions.outgoing);
                RallarexTrace.Trace(0, "-->unanswered : " + profile.callNotificationOptions.unanswered);
                                            
                RallarexTrace.Trace(0, "vmailNotificationOptions");
                RallarexTrace.Trace(0, "-->attachment : " + profile.vmailNotificationOptions.attachment);
                RallarexTrace.Trace(0, "-->autodelete : " + profile.vmailNotificationOptions.autodelete);
                RallarexTrace.Trace(0, "-->notify : " + profile.vmailNotificationOptions.notify);
                RallarexTrace.Trace(0, "-->url : " + profile.vmailNotificationOptions.url);
            }
            catch (Exception e)
            {
                RallarexTrace.Trace(3, "Error in displaying user profile information");
                RallarexTrace.Trace(3, e.ToString());
            }
        }

        /// <summary>
        /// Traces the release, then each name in szGblFields with its value, at level 1, reading
        /// every value by name through FieldAccessor. Any exception is traced at level 3 and stops
        /// the remaining fields from being printed.
        /// </summary>
        private void printOxoGlobalProperties(OXOGlobalProperties oxo_global)
        {
            try
            {
                // The release is printed first on its own line. The list below includes it again,
                // so it appears twice in the trace.
                RallarexTrace.Trace(1, "PCX Release : " + ((FieldAccessor)oxo_global).getFieldValue("oxo_release"));
                String[] szGblFields = 
                {
                    "vmailNotification_inService",
                    "vmailNotification_server",

                    //OXO83748
                    "extension1",
                    "extension2",
                    "extension3",

                    "defaultOnlineUpdate_auto",
                    "defaultOnlineUpdate_byUser",
                    "defaultOnlineUpdate_check",
                    "defaultOnlineUpdate_enabled",
                    "onlineUpdate_lan",
                    "onlineUpdate_oneTouchUpdate",
                    "onlineUpdate_path",
                    "onlineUpdate_url",
                    "oxo_cpuid",
                    "oxo_customerIDAddress",
                    "oxo_customerFax",
                    "oxo_customerIDName",
                    "oxo_customerIDPerson",
                    "oxo_customerPhone",
                    "oxo_release",
                    "pimphony_lastVersion",
                    "defaultPimphony_profil",
                    "defaultPimphony_topology",
                    "defaultVmailNotificationOptions",
                    "voIpBoardAddress",
                    //OXO82519
                    "defaultCallNotificationOptions"
                };
                // Fields print in list order. The loop has no per-field handler, so the first
                // failing lookup ends the loop.
                for (int i = 0; i < szGblFields.Length; i++)
                {
                    RallarexTrace.Trace(1, szGblFields[i] + " : " + ((FieldAccessor)oxo_global).getFieldValue(szGblFields[i]));
                }
            }
            catch (Exception e)
            {
                RallarexTrace.Trace(3, "Error in displaying informations");
                RallarexTrace.Trace(3, e.ToString());
            }
        }

	}
}
