/*
 * Defines the live state record of a user: a CSData subclass whose constructor registers identity,
 * PIMphony, call-handling (camp-on, do-not-disturb, forwarding), lock, barring and nomadic
 * properties, each with a default and an MDR privilege. The string keys and int value codes are
 * const, so their values are compiled into every caller, and changing one means rebuilding those
 * callers. The nodeId property sits outside the property table and stays null until assigned.
 */
namespace JalteVio
{
  public class CSUserStateData : CSData
  {
    public const string USER_NAME = "User_name";
    public const string USER_NAME2 = "User_name2";
    public const string USER_FIRST_NAME = "User_firstName";
    public const string USER_FIRST_NAME2 = "User_firstName2";
    public const string USER_LOGIN_NAME = "User_loginName";
    public const string USER_MAIN_NUMBER = "User_mainNumber";
    public const string USER_PWD_STATUS = "User_pwdStatus";

    //! Pimphony state
    public const string PIMPHONY_STATE = "PMIphony_state";
    public const string PIMPHONY_RUNNING_PROFIL = "PIMphony_runningProfil";
    public const string ONLINE_UPDATE_TO_BE_UPDATED = "OnlineUpdate_toBeUpdated";
    public const string PIMPHONY_INSTALLED_VERSION = "PIMphony_installedVersion";
    public const string PIMPHONY_CURRENT_VERSION = "PIMphony_currentVersion";

    public const string SET_LANGUAGE = "SetLanguage";
    public const string ASSOCIATE = "associate";    
    public const string CAMP_ON_ACTIVATED = "campOnActivated";
    public const string DO_NOT_DISTURB_ACTIVATED = "doNotDisturbActivated";

    public const string FORWARD_TYPE = "forwardType";
    public const string FORWARD_TARGET_NUMBER = "forwardTargetNumber";
    public const string FORWARD_DURATION = "forwardDuration";
    public const string FORWARD_FIRST_NAME = "forwardFirstName";
    public const string FORWARD_NAME = "forwardName";
    public const string FORWARD_TARGET_TYPE = "forwardTargetType";
    
    public const string LOCKED = "locked";
    public const string BARRING = "Barring";
    
    public const string NOMADIC_MODE = "NomadicMode";
    public const string NOMADIC_HOME_NUMBER = "NomadicHomeNumber";

    public const string EXTENSION1 = "Extension1";
    public const string EXTENSION2 = "Extension2";
    public const string EXTENSION3 = "Extension3";

    /// <summary>
    /// Password status codes; the constructor starts USER_PWD_STATUS at USER_PWD_STATUS_OK (0).
    /// </summary>
    public const int USER_PWD_STATUS_OK = 0;
    public const int USER_PWD_STATUS_BLOCKED = 1;
    public const int USER_PWD_STATUS_MUST_BE_CHANGED = 2;

    //! Monitor supervise State
    public const int PIMPHONY_STATE_INSTALLED = 1;
    /// <summary>
    /// These use the same distinct-bit layout as the STATE_ constants in CSUserData (1, 2, 4, 8),
    /// so the two sets match value for value.
    /// </summary>
    public const int PIMPHONY_STATE_UPDATED = 2;
    public const int PIMPHONY_STATE_IN_SERVICE = 4;
    public const int PIMPHONY_STATE_RUNNING = 8;

    //! Monitor Running Profil
    public const int PIMPHONY_RUNNING_PROFIL_BASIC = 0;
    public const int PIMPHONY_RUNNING_PROFIL_PRO = 1;
    public const int PIMPHONY_RUNNING_PROFIL_TEAM = 2;
    public const int PIMPHONY_RUNNING_PROFIL_OPERATOR = 3;
    
    /// <summary>
    /// Forward type codes are not in list order: immediate is 0 and no-forward is 1. The
    /// constructor's default of 0 therefore reads as FORWARD_TYPE_IMMEDIATE, so a check for "no
    /// forwarding" must compare with 1.
    /// </summary>
    public const int FORWARD_TYPE_NO_FORWARD = 1;
    public const int FORWARD_TYPE_IMMEDIATE = 0;
    public const int FORWARD_TYPE_ON_BUSY  = 2;
    public const int FORWARD_TYPE_ON_NO_ANSWER = 3;

    /// <summary>
    /// Target type codes are none 0, number 1, text message 2 and voice mail 3; the constructor
    /// starts at FORWARD_TARGET_TYPE_NONE.
    /// </summary>
    public const int FORWARD_TARGET_TYPE_NONE = 0;
    public const int FORWARD_TARGET_TYPE_NUMBER = 1;
    public const int FORWARD_TARGET_TYPE_VOICE_MAIL = 3;
    public const int FORWARD_TARGET_TYPE_TEXT_MESSAGE = 2;

    /// <summary>
    /// Barring levels are distinct bits from very low (1) to very high (8). The BARRING property
    /// starts at 0, which matches none of them, and carries an administrator-level write privilege.
    /// </summary>
    public const int BARRING_VERY_LOW = 1;
    public const int BARRING_LOW = 2;
    public const int BARRING_HIGH = 4;
    public const int BARRING_VERY_HIGH = 8;

    /// <summary>
    /// Nomadic modes are local 1 and private phone 2. The NOMADIC_MODE property starts at 0, which
    /// names neither mode.
    /// </summary>
    public const int NOMADIC_MODE_PRIVATE_PHONE = 2;
    public const int NOMADIC_MODE_LOCAL = 1;
            
    /// <summary>
    /// This field is not part of Properties and the constructor does not set it, so it is null on a
    /// new instance until the nodeId setter runs.
    /// </summary>
    private NodeId m_nodeId;
    
    public CSUserStateData()
    {
        // Text entries start as a single space rather than as an empty string.
        this.Properties[USER_NAME] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[USER_NAME2] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[USER_FIRST_NAME] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[USER_FIRST_NAME2] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        // Login name, main number and password status carry WRITE_PRIVILEGE_ADMINISTRATOR,
        // matching the same keys in CSUserData.
        this.Properties[USER_LOGIN_NAME] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR );
        this.Properties[USER_MAIN_NUMBER] = new CSPropertyString(" ", MDR.WRITE_PRIVILEGE_ADMINISTRATOR );
        this.Properties[USER_PWD_STATUS] = new CSPropertyLong(USER_PWD_STATUS_OK, MDR.WRITE_PRIVILEGE_ADMINISTRATOR );
        // PIMphony state and both version strings use READ_PRIVILEGE_USER. The state's default of
        // 0 has none of the PIMPHONY_STATE_ bits set.
        this.Properties[PIMPHONY_STATE] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_USER );
        this.Properties[PIMPHONY_RUNNING_PROFIL] = new CSPropertyLong(PIMPHONY_RUNNING_PROFIL_BASIC, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[ONLINE_UPDATE_TO_BE_UPDATED] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[PIMPHONY_INSTALLED_VERSION] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_USER );
        this.Properties[PIMPHONY_CURRENT_VERSION] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_USER );
        this.Properties[SET_LANGUAGE] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[ASSOCIATE] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[CAMP_ON_ACTIVATED] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[DO_NOT_DISTURB_ACTIVATED] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[FORWARD_TYPE] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[FORWARD_TARGET_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[FORWARD_DURATION] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[FORWARD_FIRST_NAME] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[FORWARD_NAME] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[FORWARD_TARGET_TYPE] = new CSPropertyLong(FORWARD_TARGET_TYPE_NONE, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[LOCKED] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[BARRING] = new CSPropertyLong(0, MDR.WRITE_PRIVILEGE_ADMINISTRATOR );
        this.Properties[NOMADIC_MODE] = new CSPropertyLong(0, MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[NOMADIC_HOME_NUMBER] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[EXTENSION1] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[EXTENSION2] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
        this.Properties[EXTENSION3] = new CSPropertyString(" ", MDR.READ_PRIVILEGE_DEFAULT );
    }

    /// <summary>
    /// A plain get and set with no checks; an assigned null is stored as is.
    /// </summary>
    public NodeId nodeId
    {
        get
        {
            return m_nodeId;
        }
        set
        {
            m_nodeId = value;
        }
    }
  }
}
