using System;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    /// <summary>
    /// OXO node descrition 
    /// </summary>
    public class OXONode : OxoFieldAccessor
    {
        /// <summary>
        /// the oxo guid     
        /// </summary>
        public const String GUID                  = "guid";
        /// <summary>
        /// the common name     
        /// </summary>
        public const String NAME                  = "name";
        /// <summary>
        /// the IP address     
        /// </summary>
        public const String IP_ADDRESS = "ipAddress";
        /// <summary>
        /// the http server port     
        /// </summary>
        public const String HTTP_PORT = "httpPort";
        /// <summary>
        /// the https server port.     
        /// </summary>
        public const String HTTPS_PORT = "httpsPort";
        /// <summary>
        /// site type identifier     
        /// </summary>
        public const String SITE_TYPE = "siteType";
        /// <summary>
        /// synchronisation database state identifier     
        /// </summary>
        public const String LAST_SYNC_DATE = "lastSyncDate";
        /// <summary>
        /// synchronisation informations     
        /// </summary>
        public const String SYNC_INFO = "syncInfo";
        /// <summary>
        /// database state identifier of the directory database.     
        /// </summary>
        public const String LOCAL_PBK_STATE = "localPbkState";
        /// <summary>
        /// modem number of the OXO node to call to dial-in to the system     
        /// </summary>
        public const String MODEM_NUMBER = "modemNumber";
        /// <summary>
        /// built-in v24 port number     
        /// </summary>
        public const String V24_PORT = "v24port";
        /// <summary>
        /// the API version      
        /// </summary>
        public const String API_VERSION = "api_version";
        
        /// <summary>
        /// Creates a fresh proxy node through the factory. The public constants name its fields for
        /// generic access through the base accessor.
        /// </summary>
        public OXONode(OxoServiceFactory factory) : base(factory.version)
        {
            String objectName = typeof(GallaRen.OxoService.OXONode).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        /// <summary>
        /// Wraps a node received from the server. The version given here governs how its fields are
        /// read.
        /// </summary>
        public OXONode(Object inner, OxoServiceVersion version) : base(version)
        {
            m_inner = inner;
        }
    
    } // end of class
}
