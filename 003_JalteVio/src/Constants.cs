using System;

namespace JalteVio
{
    // The status codes, access masks, property names and site types the central services use.
    // Status codes take the value of GallaRen.RallarexError's code of the same meaning, so that
    // GetErrorMessageFromCode gives their text.

    /// <summary>
    /// Outcome of the network, node and management-server operations.
    /// </summary>
    public class ErrorCode
    {
        public const int RALLAREX_NO_ERROR = 0;
        public const int RALLAREX_INTERNAL_ERROR = GallaRen.RallarexError.REJ_CS_INTERNAL_ERROR;
        public const int RALLAREX_BAD_PASSWORD = GallaRen.RallarexError.REJ_INCORRECT_PASSWORD;
        public const int RALLAREX_ERROR_INVALID_ARGUMENT = GallaRen.RallarexError.REJ_INCORRECT_PARAMETERS;
        public const int RALLAREX_NOT_ADMINISTRATOR = GallaRen.RallarexError.ERROR_UNAUTHORIZED;
        public const int RALLAREX_CONFIGURATION_LINK_ALREADY_USED = -110;
        public const int RALLAREX_API_VERSION_MISMATCH = -111;
        public const int RALLAREX_NO_NETWORK_DATA_AVAILABLE = -112;
    }

    /// <summary>
    /// Outcome of the node profile, user profile and phone-book operations.
    /// </summary>
    public class CSErrors
    {
        public const int OK = 0;
        public const int OBJECT_NULL = GallaRen.RallarexError.REJ_CS_INTERNAL_ERROR;
        public const int SESSION_NOT_FOUND = GallaRen.RallarexError.REJ_CS_SESSIONID_IS_NULL;
        public const int ADM_SESSION_NEEDED = ErrorCode.RALLAREX_NOT_ADMINISTRATOR;
        public const int NETWORK_NOT_INITIALIZED = ErrorCode.RALLAREX_NO_NETWORK_DATA_AVAILABLE;
        public const int INVALID_PARAMETER = GallaRen.RallarexError.REJ_INCORRECT_PARAMETERS;
    }

    /// <summary>
    /// Outcome of a property read or write through CSPropertyAccessor.
    /// </summary>
    public class ErrorCodes
    {
        public const int ECODE_OK = 0;
        public const int ECODE_READ_IMPOSSIBLE = GallaRen.RallarexError.REJ_CS_PROPERTY_NOT_COMMUNICATED;
        public const int ECODE_WRITE_IMPOSSIBLE = GallaRen.RallarexError.REJ_CS_PROPERTY_IS_READ_ONLY;
        public const int ECODE_PARAMETER_NOT_AVAIL = GallaRen.RallarexError.REJ_CS_PROPERTY_NAME_NOT_EXIST;
        public const int ECODE_WRONG_PARAMETER = GallaRen.RallarexError.REJ_CS_PROPERTY_INCOMPATIBLE_TYPE;
        public const int ECODE_NOT_AVAIL = GallaRen.RallarexError.REJ_CS_PROPERTY_NOT_RETRIEVED;
    }

    /// <summary>
    /// Outcome of a CSData lookup by name.
    /// </summary>
    public enum AOC_ERROR_CODE
    {
        AOC_INVALID_DATA_NAME = GallaRen.RallarexError.REJ_CS_PROPERTY_NAME_NOT_EXIST,
        AOC_INVALID_TYPE_OF_DATA = GallaRen.RallarexError.REJ_CS_PROPERTY_INCOMPATIBLE_TYPE,
        AOC_MEMORY_ALLOCATION_ERROR = GallaRen.RallarexError.REJ_CS_INTERNAL_ERROR
    }

    /// <summary>
    /// Outcome of the connection set-up.
    /// </summary>
    public enum RallarexErrors
    {
        AEC_NO_ERROR = 0,
        AEC_UNKNOWN_ERROR = GallaRen.RallarexError.REJ_CS_INTERNAL_ERROR
    }

    /// <summary>
    /// The PBX's answers to the time probe that show it is there even though it refused the call.
    /// </summary>
    public enum ElderixErrors
    {
        AEC_NO_ERROR = 0,
        TESTSAVAILABLE = 201,
        RIGHT = 202,
        NOCLASS = 203,
        XOREMOTETOOLDLICENSE = 204,
        SETDATANOTAUTHORISED = 205
    }

    /// <summary>
    /// Trace levels (RallarexTrace.Trace).
    /// </summary>
    public class RallarexErrorLevel_enum
    {
        public const int NORMAL_LEVEL = GallaRen.RallarexTrace.LevelLog;
        public const int WARNING_LEVEL = GallaRen.RallarexTrace.LevelWarning;
        public const int ERROR_LEVEL = GallaRen.RallarexTrace.LevelError;
    }

    /// <summary>
    /// Privilege levels (IQueryPrivilageLevel).
    /// </summary>
    public class QueryPrivilageLevel
    {
        public const int USER_PRIVILAGE = CSProperty.PRIVILAGE_USER;
    }

    /// <summary>
    /// Property availabilities, two bits a privilege level (CSProperty): readable by all, writable
    /// by all, or neither.
    /// </summary>
    public enum eCSPropertyAvailability
    {
        PROPERTY_DENIED = CSProperty.PROPERTY_NC,
        PROPERTY_READ_ONLY = CSProperty.PROPERTY_READ_ALL,
        PROPERTY_READ_WRITE = CSProperty.PROPERTY_WRITE_ALL
    }

    /// <summary>
    /// Property availabilities of the user data.
    /// </summary>
    public class MDR
    {
        public const int READ_PRIVILEGE_DEFAULT = CSProperty.PROPERTY_READ_ALL;
        public const int READ_PRIVILEGE_USER = CSProperty.PROPERTY_READ_USER;
        public const int WRITE_PRIVILEGE_ADMINISTRATOR = CSProperty.PROPERTY_READ_USER | CSProperty.PROPERTY_WRITE_ADMIN | CSProperty.PROPERTY_WRITE_NETWORK;
    }

    /// <summary>
    /// Property availabilities of the network data.
    /// </summary>
    public class AccessRights
    {
        public const int ReadOnlyByClient = CSProperty.PROPERTY_READ_ALL;
        public const int ReadWriteByAdmin = CSProperty.PROPERTY_READ_USER | CSProperty.PROPERTY_WRITE_ADMIN | CSProperty.PROPERTY_WRITE_NETWORK;
    }

    /// <summary>
    /// Names of the network and node properties.
    /// </summary>
    public class CSPropertyNames
    {
        public const string CSProperty_topology = CSNetworkGlobalData.TOPOLOGY;
        public const string CSProperty_SiteType = CSGlobalData.SITE_TYPE;
        public const string CSProperty_IP_address = CSGlobalData.IP_ADDRESS;
        public const string CSProperty_HttpPort = CSGlobalData.HTTP_PORT;
        public const string CSProperty_HttpsPort = CSGlobalData.HTTPS_PORT;
    }

    /// <summary>
    /// Network topology property values (CSNetworkGlobalData).
    /// </summary>
    public class CSTopology
    {
        public const int MONO_SITE = CSNetworkGlobalData.TOPOLOGY_MONOSITE;
        public const int MULTI_SITE = CSNetworkGlobalData.TOPOLOGY_MULTISITE;
    }

    /// <summary>
    /// The topology the PBX reports.
    /// </summary>
    public enum NetworkTopology
    {
        MONOSITE = 1,
        MULTISITE = 2
    }

    /// <summary>
    /// The site-type bits the PBX reports for a node.
    /// </summary>
    [Flags]
    public enum NodeSiteType
    {
        STANDALONE = 2,
        REFERENCE = 4,
        SECONDARY = 8,
        LOCAL = 16
    }

    /// <summary>
    /// Site-type bits kept in a node's SiteType property: the local bit (8, as FixSiteTypes,
    /// CreateNewNode and ValtaZa's Site read it) plus the node's roles in a multi-site network.
    /// </summary>
    public class CSSiteType
    {
        public const int Local_site = 8;
        public const int Multi_site = 32;
        public const int Administration = 64;
        public const int Communications = 128;
    }

    /// <summary>
    /// Site-type bit sent with the profile of a node that belongs to a network.
    /// </summary>
    public enum SIMS4ConstantsSiteType
    {
        SUPPORT_NETWORK_SITE = 256
    }
}
