namespace TorviRen
{
    /// <summary>
    /// The status codes the telephony back end returns (0 is success); the values are the
    /// central services' codes of the same meaning (GallaRen.RallarexError), whose texts
    /// GetErrorMessageFromCode gives.
    /// </summary>
    public class RallarexErrorCode
    {
        public const int AOC_SUCCESS = 0;
        public const int AOC_BAD_PARAMETER = 22;
        public const int AOC_LOGIN_PASSWORD_EXPIRING = 29;
        public const int AOC_IS_NOT_COMMUNICATED = -34;
        public const int AOC_READ_ONLY = -35;
        public const int AOC_BAD_TYPE = -37;
        public const int AOC_BAD_STATE = -38;
        public const int AOC_DATA_NOT_READ = -39;
        public const int AOC_CANT_ACCESS_INDEX = -70;
        public const int AOC_NO_SESSION = -71;
        public const int AOC_LOGIN = -73;
        public const int AOC_CONNECTION_LOST = -103;
        public const int BAD_PASSWORD = 8;
        public const int LOGIN_BLOCKED = 38;
        public const int CONNECTION_FAILED = -103;
    }

    /// <summary>
    /// A user's profile level, as the PBX gives it (basic 0 ... operator 3).
    /// </summary>
    public enum AccessLevel
    {
        User = 0,
        Administrator = 3
    }

    /// <summary>
    /// Log entry attributes shared by the back-end parts.
    /// </summary>
    public static class GlobalConstants
    {
        public const Assembly JALTEVIO_ASSEMBLY = Assembly.jaltevio_;
        public const Severity AOC_SEVERITY_ALERT = Severity.High;
        public const Category AOC_CAT_AUTH_ERR = Category.User;
    }
}

namespace TorviRen.Telephony
{
    public class RallarexErrorCode : TorviRen.RallarexErrorCode
    {
    }
}
