namespace JalteVio.UdaServiceWrapper
{
    /// <summary>
    /// The contact attributes a directory search asks for and returns (CaocCSMapper.SearchByFullName).
    /// </summary>
    public enum Attribute
    {
        SN,
        GIVENNAME,
        TELEPHONENUMBER,
        MAIL,
        LOGIN,
        ATTRIBUTE1,
        ATTRIBUTE2,
        ATTRIBUTE3,
        ATTRIBUTE4,
        ATTRIBUTE5
    }

    /// <summary>
    /// The outcome of a directory request; 0 is success, the others are GallaRen.RallarexError's
    /// ERROR_* codes of the same value.
    /// </summary>
    public enum ResultCode
    {
        SUCCESS = 0,
        BAD_FRAMEWORK_SESSION_IDENTIFIER = 1,
        INVALID_OPERATION = 2,
        LICENSE_REQUIRED = 3,
        SERVICE_UNAVAILABLE = 4,
        BAD_PARAMETER_VALUE = 5,
        UNAUTHORIZED = 6,
        SERVICE = 7,
        NOT_IMPLEMENTED = 8,
        INVALID_PARAMETER = 9,
        NO_AVAILABLE_DIRECTORY = 10,
        TOO_MUCH_REQUESTS = 11,
        NOT_READY = 12,
        SERVER_STOPPING = 13,
        UNEXPECTED = 14
    }

    /// <summary>
    /// Whether a search is still in progress (GetNextResults' searchStatus).
    /// </summary>
    public enum SearchResultCode
    {
        IN_PROGRESS = 0,
        COMPLETED = 1
    }
}
