/*
 * Defines the property set of a user record: a CSData subclass whose constructor registers each
 * known user property under a string key, with a default value and an access privilege from MDR.
 * String properties default to a single space, and numeric ones default to 0 or to a named
 * constant below. The key names are public static fields shared with other code; for instance,
 * NodeId reads and writes the site through USER_SITE. The int constants give meaning to the
 * numeric properties' values.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteVio
{
    /// <summary>
    /// The Guid fixes the COM class identifier. AutoDual derives the class interface from the
    /// public members, so member changes alter the layout that early-bound clients see.
    /// </summary>
    [Guid("813C6168-25A4-498c-8E2F-280E56BC4324")]
    [ClassInterface(ClassInterfaceType.AutoDual)]

    public class CSUserData : CSData
    {
        /// <summary>
        /// Static key fields are initialized before any instance exists, so each indexer key here
        /// already holds its string value. Adding a property needs both a key field and a line
        /// here, because a key without a line gets no default entry from this constructor.
        /// </summary>
        public CSUserData()
        {
            // Text properties start as a single space, not an empty string, so code testing a
            // fresh record for "no value" must check for " " as well as for empty.
            Properties[USER_NAME] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_NAME2] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_FIRST_NAME] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_FIRST_NAME2] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            // Login name, main number and site take WRITE_PRIVILEGE_ADMINISTRATOR, while the names
            // above take READ_PRIVILEGE_DEFAULT. The second argument is what sets how each
            // property may be accessed.
            Properties[USER_LOGIN_NAME] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[USER_MAIN_NUMBER] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[USER_SITE] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            // Password status starts at 0, the value that CSUserStateData names
            // USER_PWD_STATUS_OK.
            Properties[USER_PWD_STATUS] = new CSPropertyLong(0, MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[USER_DIR_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_EMAIL_ADDRESS] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_VMAIL_NOTIF_OPT] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_EMAIL_NOTIF_ADDRESS] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            // Numeric defaults use the constants at the end of the class. A new user is
            // TYPE_MONITOR (0), with profile PROFIL_BASIC (0) and topology TOPOLOGY_DIRECT (0).
            Properties[PIMPHONY_TYPE] = new CSPropertyLong(TYPE_MONITOR, MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[PIMPHONY_PROFIL] = new CSPropertyLong(PROFIL_BASIC, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[PIMPHONY_TOPOLOGY] = new CSPropertyLong(TOPOLOGY_DIRECT, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[ONLINE_UPDATE_ENABLED] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[ONLINE_UPDATE_CHECK] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[ONLINE_UPDATE_AUTO] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[ONLINE_UPDATE_TOBEUPDATED] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_INCOMING_CALL_NOTIF_OPT] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_VMAIL_TYPE] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[ONLINE_UPDATE_BY_USER] = new CSPropertyLong(0, MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[USER_NOMADIC_RIGHT] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_VMAIL_NUMBER] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[USER_SET_TYPE] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[PIMPHONY_MAC_ADDRESS] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[PIMPHONY_IP_ADDRESS] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            // Installed version, current version and PIMphony state take READ_PRIVILEGE_USER, a
            // third level distinct from the default read level that most entries use.
            Properties[PIMPHONY_INSTALLED_VERSION] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_USER);
            Properties[PIMPHONY_CURRENT_VERSION] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_USER);
            Properties[PIMPHONY_STATE] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_USER);
            Properties[USER_TWIN_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            // User state starts at USER_STATE_DEFAULT (0); USER_STATE_CONFIGURED is 1.
            Properties[USER_STATE] = new CSPropertyLong(USER_STATE_DEFAULT, MDR.WRITE_PRIVILEGE_ADMINISTRATOR);
            Properties[USER_MOBILE_PHONE_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_HOME_PHONE_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_OTHER_PHONE_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[USER_RIGHTS] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT);
            Properties[EXTENSION1] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[EXTENSION2] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
            Properties[EXTENSION3] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT);
        }

        //! Constants CSUserData Fields 
        public static string   USER_NAME                               = "User_name";
	    /// <summary>
	    /// These keys are static fields, not constants, so their values are read at run time, and
	    /// an assignment to one changes the key for all later lookups. Many of the same strings are
	    /// const in CSUserStateData.
	    /// </summary>
	    public static string   USER_NAME2                              = "User_name2";
	    public static string   USER_FIRST_NAME                        = "User_firstName";
	    public static string   USER_FIRST_NAME2                       = "User_firstName2";
	    public static string   USER_LOGIN_NAME                        = "User_loginName";
	    public static string   USER_MAIN_NUMBER                     = "User_mainNumber";
	    /// <summary>
	    /// NodeId.SetCSUserDataNodeId writes a node identifier into this key and
	    /// NodeId.FromCSUserProfile reads it back, so the site value also serves as the user's
	    /// NodeId.
	    /// </summary>
	    public static string   USER_SITE                                   = "User_site";
	    public static string   USER_PWD_STATUS                      = "User_pwdStatus";
        public static string USER_TWIN_NUMBER = "User_twinNumber";
        public static string   USER_DIR_NUMBER                       = "User_dirNumber";
	    public static string   USER_VMAIL_NUMBER                      = "User_vmailNumber";
	    public static string   USER_EMAIL_ADDRESS                    = "User_emailAddress";
        public static string USER_SET_TYPE = "User_setType";
        public static string USER_VMAIL_NOTIF_OPT = "User_vmailNotificationOptions";
	    public static string   USER_EMAIL_NOTIF_ADDRESS      = "User_emailNotificationAddress";
	    public static string   PIMPHONY_TYPE                        = "PIMphony_type";
	    public static string   PIMPHONY_PROFIL                      = "PIMphony_profil";
	    public static string   PIMPHONY_TOPOLOGY                  = "PIMphony_topology";
	    public static string   PIMPHONY_MAC_ADDRESS        = "PIMphony_macAddress";
	    public static string   PIMPHONY_IP_ADDRESS          = "PIMphony_ipAddress";
	    public static string   ONLINE_UPDATE_ENABLED            = "OnlineUpdate_enabled";
	    public static string   ONLINE_UPDATE_BY_USER          = "OnlineUpdate_byUser";
	    
	    public static string   ONLINE_UPDATE_CHECK               = "OnlineUpdate_check";
	    public static string   ONLINE_UPDATE_AUTO                 = "OnlineUpdate_auto";
	    public static string   ONLINE_UPDATE_TOBEUPDATED      = "OnlineUpdate_toBeUpdated";
	    public static string   PIMPHONY_INSTALLED_VERSION   = "PIMphony_installedVersion";
	    public static string   PIMPHONY_CURRENT_VERSION      = "PIMphony_currentVersion";
	    public static string   PIMPHONY_STATE                        = "PIMphony_state";
	    public static string   USER_NOMADIC_RIGHT                 = "User_nomadicRight";

        public static string USER_INCOMING_CALL_NOTIF_OPT = "User_incomingCallNotificationOptions";

        public static string USER_VMAIL_TYPE = "User_vmailType";
        public static string USER_MOBILE_PHONE_NUMBER = "User_mobilePhoneNumber";
        public static string USER_HOME_PHONE_NUMBER = "User_homePhoneNumber";
        public static string USER_OTHER_PHONE_NUMBER = "User_otherPhoneNumber";        
        public static string USER_RIGHTS = "User_rights";
        public static string USER_STATE = "User_state";
        public static string EXTENSION1 = "Extension1";
        public static string EXTENSION2 = "Extension2";
        public static string EXTENSION3 = "Extension3";

        //! Constant USER_STATE
        public const int USER_STATE_DEFAULT                                   = 0;
        public const int USER_STATE_CONFIGURED                          = 1;


        //! Constant PIMPHONY_TYPE
	    public const int TYPE_MONITOR                                                   = 0;		 
	    public const int TYPE_IP                                                             = 1;		 

	    //! Constant PIMPHONY_STATE
	    public const int STATE_INSTALLED                                            = 1;		 
	    /// <summary>
	    /// The STATE_ values are distinct bits (1, 2, 4, 8). A combined value such as installed
	    /// plus running, 1 | 8 = 9, can still be tested bit by bit, for example (state &amp;
	    /// STATE_RUNNING) != 0.
	    /// </summary>
	    public const int STATE_UPDATED                                            = 2;		 
	    public const int STATE_INSERVICE                                            = 4;		 
	    public const int STATE_RUNNING                                               = 8;		 

	    //! Constant PIMPHONY_TOPOLOGY
	    public const int TOPOLOGY_DIRECT                                       = 0;		 
	    public const int TOPOLOGY_TAPI21                                         = 1;		 

	    //! Constant PIMPHONY_PROFIL
	    public const int PROFIL_BASIC                                                = 0;		 
	    /// <summary>
	    /// Profile values run from 0 to 3 in order, and PROFIL_BASIC is the default set by the
	    /// constructor.
	    /// </summary>
	    public const int PROFIL_PRO                                                    = 1;		 
	    public const int PROFIL_TEAM                                                 = 2;		 
	    public const int PROFIL_OPERATOR                                        = 3;
    }
}
