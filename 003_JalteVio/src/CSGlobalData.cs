/*
 * Fills the inherited property table with a fixed set of named global entries, each created with a
 * default value and an availability flag. It also keeps two list-based collections, available
 * languages and short users. Callers read and write the entries through the name-based getters and
 * setters inherited from CSData, passing the string constants declared here as keys; any other
 * name yields the invalid-name code. The two lists are filled one item at a time by the add calls,
 * emptied by the clear calls and copied out as typed arrays by the get calls. The inherited
 * Dispose clears only the property table, not these lists.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using GallaRen;
using System.Reflection;

namespace JalteVio
{
    /// <summary>
    /// Summary description for CSGlobalData.
    /// </summary>
    [Guid("CE7DD13A-5EFC-4bcf-B894-9C4A80B29389")]
    [ClassInterface(ClassInterfaceType.AutoDual)]	//0xce7dd13a, 0x5efc, 0x4bcf, 0xb8, 0x94, 0x9c, 0x4a, 0x80, 0xb2, 0x93, 0x89

    public class CSGlobalData : CSData
    {
        #region Data constants

        /// <summary>
        /// Each constant is a table key, so changing a value changes both the entry the constructor
        /// creates and the name callers must pass.
        /// </summary>
        public const String GUID = "Guid";
        public const String NAME = "Name";
        public const String IP_ADDRESS = "IPaddress";
        public const String HTTP_PORT = "HttpPort";
        public const String HTTPS_PORT = "HttpsPort";
        public const String SITE_TYPE = "SiteType";
        public const String LAST_SYNC_DATE = "LastSyncDate";
        public const String SYNC_INFO = "SyncInfo";
        public const String LOCAL_PBK_STATE = "LocalPbkState";
        public const String MODEM_NUMBER = "ModemNumber";
        public const String V24_PORT = "V24port";

        public const String API_VERSION = "API_version";

        public const int NODE_INFO_PARTIAL = 0;
        public const int NODE_INFO_FULL = 1;
        public const String NODE_INFO = "NodeInfo";

        public const String OXO_RELEASE = "OXO_release";
        public const String OXO_CPU_ID = "OXO_cpuid";

        public const String LIB_VERSION = "LIB_version";

        public const String ONLINE_UPDATE_URL = "OnlineUpdate_url";
        public const String ONLINE_UPDATE_ENABLED = "OnlineUpdate_enabled";
        public const String ONLINE_UPDATE_BY_USER = "OnlineUpdate_byUser";
        public const String ONLINE_UPDATE_CHECK = "OnlineUpdate_check";
        public const String ONLINE_UPDATE_AUTO = "OnlineUpdate_auto";

        public const String ONLINE_UPDATE_PATH = "OnlineUpdate_path";
        public const String ONLINE_UPDATE_LAN = "OnlineUpdate_lan";


        public const String EMAIL_NOTIF_SERVER = "EmailNotification_server";
        public const String EMAIL_NOTIF_IN_SERVICE = "EmailNotification_InService";

        public const String PIMPHONY_PROFIL = "PIMphony_profil";
        public const String PIMPHONY_TOPOLOGY = "PIMphony_topology";
        public const String PIMPHONY_LAST_VERSION = "PIMphony_lastVersion";

        public const String USER_VMAIL_NOTIF_OPTION = "User_vmailNotificationOptions";
        public const String DEFAULT_VMAIL_NOTIF_OPTIONS = "Default_vmailNotificationOptions";
        public const String DEFAULT_CALL_NOTIF_OPTIONS = "DefaultCallNotificationOptions";

        public const String OXO_CUSTOMER_ID_PERSON = "OXO_customerIDPerson";
        public const String OXO_CUSTOMER_ID_TELEPHONE = "OXO_customerIDTelephone";
        public const String OXO_CUSTOMER_ID_FAX = "OXO_customerIDFax";
        public const String OXO_CUSTOMER_ID_NAME = "OXO_customerIDName";
        public const String OXO_CUSTOMER_ID_ADDRESS = "OXO_customerIDAddress";

        public const String VOIP_BOARD_ADDRESS = "VoIPBoardAddress";



        public const String EXTENSION1 = "Extension1";
        public const String EXTENSION2 = "Extension2";
        public const String EXTENSION3 = "Extension3";

        #endregion

        #region Site type constants
        /// <summary>
        /// The nonzero site types are distinct single bits (1, 2, 4 and 8), and monosite is 0; the
        /// SiteType entry stores a plain long, so nothing here checks or combines them.
        /// </summary>
        public const int SITE_TYPE_MONOSITE = 0x00;
        public const int SITE_TYPE_STANDALONE = 0x01;
        public const int SITE_TYPE_REFERENCE = 0x02;
        public const int SITE_TYPE_SECONDARY = 0x04;
        public const int SITE_TYPE_LOCAL = 0x08;
        #endregion

        public const int TOPOLOGY_DIRECT = 0;
        public const int TOPOLOGY_TAPI21 = 1;

        public const int PROFIL_BASIC = 0;
        public const int PROFIL_PRO = 1;
        public const int PROFIL_TEAM = 2;
        public const int PROFIL_OPERATOR = 3;


        public const int NILVAL = 0xFFFF;

        public const int LICENSE_TYPE_APPLICATION = 0;
        public const int LICENSE_TYPE_APPLICATION_TRY_AND_BUY = 1;
        public const int NOLICENSEAVAILABLE = 0x22; // rights not defined 
        public const int PBK_SYNCHRONISED = 0;
        public const int PBK_CHANGED = 1;
		public const int PBK_DONT_CHANGE = 0xFF;

        /// <summary>
        /// These are untyped lists; elements reach them only through the typed add methods and are
        /// converted back to typed arrays in the get calls.
        /// </summary>
        ArrayList m_availableLanguages;
        ArrayList m_shortUsers;

        /// <summary>
        /// Each entry starts as " " for strings, 0 for longs and DateTime.MinValue for the date, so
        /// the getters return those values until a setter or a sync fills the entry.
        /// </summary>
        public CSGlobalData()
        {
            m_availableLanguages = new ArrayList();
            m_shortUsers = new ArrayList();

            // GUID property are unmodifiable
            Properties[GUID] = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_ONLY);
            Properties[NAME] = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[IP_ADDRESS] = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[HTTP_PORT] = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[HTTPS_PORT]  = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[SITE_TYPE]  = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[LAST_SYNC_DATE]  = new CSPropertyDateTime(DateTime.MinValue ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[SYNC_INFO]  = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[LOCAL_PBK_STATE]  = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[MODEM_NUMBER]  = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[V24_PORT]  = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);

            Properties[API_VERSION] = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_ONLY);

            Properties[NODE_INFO] = new CSPropertyLong(0, (int) eCSPropertyAvailability.PROPERTY_READ_ONLY );

            Properties[OXO_RELEASE] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);
            Properties[OXO_CPU_ID] = new CSPropertyString(" ", (int) eCSPropertyAvailability.PROPERTY_READ_ONLY);

            // The library version is read from the executing assembly once, at construction, and
            // stored as its Version.ToString text.
            Properties[LIB_VERSION] = new CSPropertyString(Assembly.GetExecutingAssembly().GetName().Version.ToString(), (int) eCSPropertyAvailability.PROPERTY_READ_ONLY );

            Properties[ONLINE_UPDATE_URL] =  new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[ONLINE_UPDATE_ENABLED] = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[ONLINE_UPDATE_BY_USER] = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[ONLINE_UPDATE_CHECK] = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[ONLINE_UPDATE_AUTO] = new CSPropertyLong(0, (int)eCSPropertyAvailability.PROPERTY_READ_WRITE);

            Properties[EMAIL_NOTIF_SERVER] = new CSPropertyString(" ", (int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[EMAIL_NOTIF_IN_SERVICE] = new CSPropertyLong(0, (int) eCSPropertyAvailability.PROPERTY_READ_ONLY );

            // These two start with denied availability, but the inherited setters do not check
            // availability, so setIntPropertyByName can still change them.
            Properties[PIMPHONY_PROFIL] = new CSPropertyLong(0, (int)eCSPropertyAvailability.PROPERTY_DENIED);
            Properties[PIMPHONY_TOPOLOGY] = new CSPropertyLong(0, (int)eCSPropertyAvailability.PROPERTY_DENIED);

            Properties[PIMPHONY_LAST_VERSION] = new CSPropertyString(" ", (int)eCSPropertyAvailability.PROPERTY_READ_ONLY);

            Properties[ONLINE_UPDATE_PATH] = new CSPropertyString(" " ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[ONLINE_UPDATE_LAN] = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);

            // One CSPropertyLong instance is stored under both vmail keys, so they share a value:
            // after setIntPropertyByName(USER_VMAIL_NOTIF_OPTION, 5), reading
            // DEFAULT_VMAIL_NOTIF_OPTIONS also returns 5.
            CSPropertyLong tmp;
            tmp = new CSPropertyLong(0 ,(int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[USER_VMAIL_NOTIF_OPTION] = tmp;
            Properties[DEFAULT_VMAIL_NOTIF_OPTIONS] = tmp;
            // Its availability comes from a CSProperty constant rather than from the availability
            // enum used for the other entries.
            Properties[DEFAULT_CALL_NOTIF_OPTIONS] = new CSPropertyLong(0 ,CSProperty.PROPERTY_WRITE_USER);

            Properties[OXO_CUSTOMER_ID_NAME] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);
            Properties[OXO_CUSTOMER_ID_ADDRESS] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);
            Properties[OXO_CUSTOMER_ID_PERSON] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);
            Properties[OXO_CUSTOMER_ID_TELEPHONE] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);
            Properties[OXO_CUSTOMER_ID_FAX] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);

            Properties[VOIP_BOARD_ADDRESS] = new CSPropertyString(" ",(int) eCSPropertyAvailability.PROPERTY_READ_ONLY);

            Properties[EXTENSION1] = new CSPropertyString(" ", (int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[EXTENSION2] = new CSPropertyString(" ", (int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
            Properties[EXTENSION3] = new CSPropertyString(" ", (int)eCSPropertyAvailability.PROPERTY_READ_WRITE);
        }
        
        /// <summary>
        /// Clearing empties the same list object; arrays handed out earlier are separate copies and
        /// keep their contents.
        /// </summary>
        public void clearAvailableLanguages()
        {
            m_availableLanguages.Clear();
        }
        
        /// <summary>
        /// There is no duplicate check, so a language added twice appears twice in the returned
        /// array.
        /// </summary>
        public void addToAvailableLanguages(String lang)
        {
            m_availableLanguages.Add(lang);
        }
        
        /// <summary>
        /// Copies the list into a new String array in insertion order; an empty list gives a
        /// zero-length array, not null. The catch turns any exception from the conversion into the
        /// memory-allocation error code and leaves the output null.
        /// </summary>
        public int getAvailableLanguages(out String[] availableLanguages)
        {
            int iReturn = 0;
            availableLanguages = null;
            
            try
            {
                availableLanguages = (String[])m_availableLanguages.ToArray(typeof(String));
            }
            catch		// to avoid stop
            {
                RallarexTrace.Trace("Failed to convert ArrayList to array of strings");
                iReturn = (int)AOC_ERROR_CODE.AOC_MEMORY_ALLOCATION_ERROR;
            }
            
            return iReturn;
        }
        /// <summary>
        /// Empties the short-user list in the same way; arrays returned before this call are not
        /// affected.
        /// </summary>
        public void clearShortUsers()
        {
            m_shortUsers.Clear();
        }


        /// <summary>
        /// There is no duplicate check; entries come back in the order they were added.
        /// </summary>
        public void addShortUser(CSShortUserData shortUser)
        {
            m_shortUsers.Add(shortUser);
        }


        /// <summary>
        /// Performs the same conversion as the language getter: a new array in insertion order,
        /// zero-length for an empty list, and the error code with null output if the conversion
        /// throws.
        /// </summary>
        public int getShortUsers(out CSShortUserData[] shortUsers)
        {
            int iReturn = 0;
            shortUsers = null;

            try
            {
                shortUsers = (CSShortUserData[])m_shortUsers.ToArray(typeof(CSShortUserData));
            }
            catch		// to avoid stop
            {
                RallarexTrace.Trace("Failed to convert ArrayList to array of CSShortUsers");
                iReturn = (int)AOC_ERROR_CODE.AOC_MEMORY_ALLOCATION_ERROR;
            }

            return iReturn;
        }
    }
}
