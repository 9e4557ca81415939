/*
 * Attribute sets for log entries: Assembly names the component that writes, Severity and Category
 * class the entry, and Context and Verbosity are further switches. No member is given an explicit
 * value, so each one's number is its place in its list, counting from zero.
 */
namespace TorviRen
{
    /// <summary>
    /// Components that log; each has its own verbosity (Log.SetVerbosity).
    /// </summary>
    public enum Assembly
    {
        None,
        torviRen,
        framework,
        aocUtils,
        AlmeVel,
        ValtaZa,
        ASM_COMMON_VALTAZA_XMLSERVICE,
        Supervision,
        /// <summary>
        /// The back-end parts log under this member through GlobalConstants.JALTEVIO_ASSEMBLY.
        /// </summary>
        jaltevio_,
        comObjxoCS,
        OCxCs,
        vellaTra,
        Blf,
        /// <summary>
        /// cRegistry logs its failed writes under this member, with Severity.Error and
        /// Category.Application.
        /// </summary>
        AOC_BLF,
        AOCEXTENSION,
        IFDial,
        Dial,
        App_Dial,
        GDialClient,
        ActMgr,
        APPS,
        AFBL,
        BussConnMgnt,
        Internal
    }

    /// <summary>
    /// Members are numbered 0 (Debug) to 32 (Critical) in list order, so a member inserted here
    /// renumbers every one after it.
    /// </summary>
    public enum Severity
    {
        Debug,
        verbose,
        Log,
        Info,
        Information,
        sInfo,
        sevInfo,
        MsgInfo,
        logINFORMATION,
        ErrorInfo,
        SEV_INF,
        D_INFO,
        svrLow,
        TraceRequest,
        TraceResponse,
        TraceVerbose,
        Warning,
        Warn,
        D_WARNING,
        Exclamation,
        Error,
        Err,
        sError,
        MsgError,
        ErrorError,
        TraceError,
        Exception,
        /// <summary>
        /// GlobalConstants.AOC_SEVERITY_ALERT is this member.
        /// </summary>
        High,
        svrHigh,
        SEV_MAJ,
        MAJOR,
        Severe,
        Critical
    }

    /// <summary>
    /// The member name is the category written with each entry.
    /// </summary>
    public enum Category
    {
        General,
        Runtime,
        Debug,
        Trace,
        Tracing,
        catTRACE,
        FunctionEntryExit,
        Init,
        Application,
        catApplication,
        ApplicationData,
        catTechnical,
        Internal,
        Exception,
        cError,
        Fail,
        Failure,
        Success,
        VALIDATION,
        DATA,
        settings,
        /// <summary>
        /// GlobalConstants.AOC_CAT_AUTH_ERR is this member.
        /// </summary>
        User,
        Comm,
        Communication,
        CommunicationToLink,
        cConnection,
        Network,
        NetIO,
        Protocol,
        api,
        AOC,
        AocApi,
        AocApiMin,
        JalteVio,
        CAT_SUP,
        CAT_PUB,
        CAT_STA,
        CSTAGeneral,
        Tapi,
        MdcId,
        call,
        INTD,
        NOTY,
        UT,
        gITI,
        gUnitStatusChanged,
        ProgrammingError
    }

    public enum Context
    {
        None,
        Request,
        Response,
        cntxFunctionArgumentIn,
        Value
    }

    /// <summary>
    /// Only Verbose writes entries; Silent drops them.
    /// </summary>
    public enum Verbosity
    {
        /// <summary>
        /// Silent is 0, so a Verbosity left at its default value writes nothing.
        /// </summary>
        Silent,
        Verbose
    }
}
