using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{
    /// <summary>
    /// OXO node global properties 
    /// </summary>
    
    public class OXOGlobalProperties : OxoFieldAccessor
    {
        /// <summary>
        /// the oxo guid     
        /// </summary>
        public const String GUID                                 = "guid";
        /// <summary>
        /// the common name     
        /// </summary>
        public const String NAME                                 = "name";
        /// <summary>
        /// the IP address     
        /// </summary>
        public const String IP_ADDRESS                           = "ipAddress";
        /// <summary>
        /// the http server port     
        /// </summary>
        public const String HTTP_PORT                            = "httpPort";
        /// <summary>
        /// the https server port.     
        /// </summary>
        public const String HTTPS_PORT                           = "httpsPort";
        /// <summary>
        /// site type identifier     
        /// </summary>
        public const String SITE_TYPE                            = "siteType";
        /// <summary>
        /// synchronisation database state identifier     
        /// </summary>
        public const String LAST_SYNC_DATE                       = "lastSyncDate";
        /// <summary>
        /// synchronisation informations     
        /// </summary>
        public const String SYNC_INFO                            = "syncInfo";
        /// <summary>
        /// database state identifier of the directory database.     
        /// </summary>
        public const String LOCAL_PBK_STATE                      = "localPbkState";
        /// <summary>
        /// modem number of the OXO node to call to dial-in to the system     
        /// </summary>
        public const String MODEM_NUMBER                         = "modemNumber";
        /// <summary>
        /// built-in v24 port number     
        /// </summary>
        public const String V24_PORT                             = "v24port";
        /// <summary>
        /// the API version      
        /// </summary>
        public const String API_VERSION                          = "api_version";
        /// <summary>
        /// call notification options used by default when the user is created     
        /// </summary>
        public const String DEFAULT_CALL_NOTIF_OPTIONS           = "defaultCallNotificationOptions";
        /// <summary>
        /// update Pimphony configuration automaticaly     
        /// </summary>
        public const String DEFAULT_ONLINE_UPDATE_AUTO           = "defaultOnlineUpdate_auto";
        /// <summary>
        /// true to make the update at this time     
        /// </summary>
        public const String DEFAULT_ONLINE_UPDATE_BY_USER        = "defaultOnlineUpdate_byUser";
        /// <summary>
        /// update the site or not     
        /// </summary>
        public const String DEFAULT_ONLINE_UPDATE_CHECK          = "defaultOnlineUpdate_check";
        /// <summary>
        /// use online update     
        /// </summary>
        public const String DEFAULT_ONLINE_UPDATE_ENABLED        = "defaultOnlineUpdate_enabled";
        /// <summary>
        /// default profil used when Pimphony is in another site of the network     
        /// </summary>
        public const String DEFAULT_PIMPHONY_PROFIL              = "defaultPimphony_profil";
        /// <summary>
        /// default topology to use when installing Pimphony     
        /// </summary>
        public const String DEFAULT_PIMPHONY_TOPOLOGY            = "defaultPimphony_topology";
        /// <summary>
        /// voice mail notification options used by default when the user is created     
        /// </summary>
        public const String DEFAULT_VMAIL_NOTIF_OPTIONS          = "defaultVmailNotificationOptions";
        /// <summary>
        /// not used yet     
        /// </summary>
        public const String EXTENSION1                           = "extension1";
        /// <summary>
        /// not used yet     
        /// </summary>
        public const String EXTENSION2                           = "extension2";
        /// <summary>
        /// not used yet     
        /// </summary>
        public const String EXTENSION3                           = "extension3";
        /// <summary>
        /// lan address of the online Pimphony update server     
        /// </summary>
        public const String ONLINE_UPDATE_LAN                    = "onlineUpdate_lan";
        /// <summary>
        /// unused parameter     
        /// </summary>
        public const String ONLINE_UPDATE_ONE_TOUCH_UPDATE       = "onlineUpdate_oneTouchUpdate";
        /// <summary>
        /// path of the Pimphony online repository     
        /// </summary>
        public const String ONLINE_UPDATE_PATH                   = "onlineUpdate_path";
        /// <summary>
        /// url of the online update service     
        /// </summary>
        public const String ONLINE_UPDATE_URL                    = "onlineUpdate_url";
        /// <summary>
        /// used for the product key     
        /// </summary>
        public const String OXO_CPUID                            = "oxo_cpuid";
        /// <summary>
        /// fax number of the customer site
        /// this field is used for update purpose     
        /// </summary>
        public const String OXO_CUSTOMER_FAX                     = "oxo_customerFax";
        /// <summary>
        /// first address of the customer site
        /// this field is used for update purpose     
        /// </summary>
        public const String OXO_CUSTOMER_ID_ADDRESS              = "oxo_customerIDAddress";
        /// <summary>
        /// name of the customer site
        /// this field is used for update purpose     
        /// </summary>
        public const String OXO_CUSTOMER_ID_NAME                 = "oxo_customerIDName";
        /// <summary>
        /// company of the customer site
        /// this field is used for update purpose     
        /// </summary>
        public const String OXO_CUSTOMER_ID_PERSON               = "oxo_customerIDPerson";
        /// <summary>
        /// phone number of the customer site
        /// this field is used for update purpose     
        /// </summary>
        public const String OXO_CUSTOMER_PHONE                   = "oxo_customerPhone";
        /// <summary>
        /// oxo release     
        /// </summary>
        public const String OXO_RELEASE                          = "oxo_release";
        /// <summary>
        /// the last Pimphony version which can be installed     
        /// </summary>
        public const String PIMPHONY_LAST_VERSION                = "pimphony_lastVersion";
        /// <summary>
        /// state of the voice mail notification service     
        /// </summary>
        public const String VMAIL_NOTIF_IN_SERVICE               = "vmailNotification_inService";
        /// <summary>
        /// IP address of the voice mail notification service     
        /// </summary>
        public const String VMAIL_NOTIF_SERVER                   = "vmailNotification_server";
        /// <summary>
        /// lan or wan IP address of the PBX IP board
        /// this parameter is used for software update     
        /// </summary>
        public const String VOIP_BOARD_ADDRESS                   = "voIpBoardAddress";
        /// <summary>
        /// used languages on the node     
        /// </summary>
        private const String AVAILABLE_LANGUAGES                 = "availableLanguages";
        /// <summary>
        /// only user name and number     
        /// </summary>
        private const String SHORT_OXO_USER                      = "shortOXOUser";       

        /// <summary>
        /// Creates an empty proxy object, for example to fill before a set operation.
        /// </summary>
        public OXOGlobalProperties(OxoServiceFactory factory) : base(factory.version)
        {
            String objectName = typeof(GallaRen.OxoService.OXOGlobalProperties).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        /// <summary>
        /// Wraps an object returned by the server, together with the server's interface version.
        /// </summary>
        public OXOGlobalProperties(Object inner, OxoServiceVersion version) : base(version)
        {
            m_inner = inner;
        }

                     
        public String[] getAvailableLanguages()
        {
            // Goes through the base field reader, so absence is handled there. The cast needs the
            // stored value to be a string array or null.
            return (String[]) getFieldValue(AVAILABLE_LANGUAGES);
        }
                
        public ShortOXOUser[] getShortOXOUsers()
        {
            // Older proxy types may lack this property. That case throws FieldNotPresentException
            // instead of the NullReferenceException the other accessors would produce.
            PropertyInfo propertyInfo = m_inner.GetType().GetProperty(SHORT_OXO_USER);
            if ( propertyInfo == null )
            {
                throw new FieldNotPresentException();
            }
            
            // A null array gives an empty result.
            Object[] innerArray = (Object[]) propertyInfo.GetValue(m_inner, null);
            ShortOXOUser[] outerArray = null;
            int length = 0;
            if ( innerArray != null ) {
                length = innerArray.Length;
            }
            outerArray = new ShortOXOUser[length];
            for(int i = 0; i < outerArray.Length; i++) {
                Object inner = innerArray[i];
                outerArray[i] = new ShortOXOUser(inner, version);
            }
            return outerArray;
        }
    
        /// <summary>
        /// This method has no body, so calling it changes nothing on the proxy object.
        /// </summary>
        public void setShortOXOUsers(ShortOXOUser[] shortOXOUsers)
        {
        }
        
    } // end of class
}
