namespace GallaRen {
    using System.Diagnostics;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Runtime.InteropServices;

    using System.Net;
    using System.IO;
    using System.Xml;
    using System.Reflection;
    using System.Xml.Schema;
    using System.Configuration;
    using System.Collections;
    using System.Security.Cryptography.X509Certificates;
    using System.Runtime.CompilerServices;

    using System.Threading;

    #region RallarexError Class
    /// <summary>
    /// provides an API to convert error code in human readable error message
    /// </summary>
    [Guid("D91D7F9E-3EAB-4560-8EF1-BCAB52A95596")]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class RallarexError
    {
        // -------------------------------------------------------------------- //
        /* Compatibility with 400 Services */ 
        // error recupère lors de la validation du password
        // mais non recupere en ligne d'appel et retourné alors par le service
        public const int TSA_SUCCESS = 0;
        /// <summary>
        /// The numeric values of the 400-compatible codes are not in ascending order of
        /// declaration; the constructor registers them by name, so reordering these lines changes
        /// nothing.
        /// </summary>
        public const int REJ_UNKNOWN_USER = 4;
        public const int REJ_SIP_USER = 60;
        public const int REJ_INCORRECT_PASSWORD = 8;
        public const int REJ_INCORRECT_PARAMETERS = 22;
        public const int REJ_PASSWORD_TO_CHANGE = 29;
        public const int REJ_BLOCKED_LOGIN = 38;

        // Central Services error code
        /// <summary>
        /// <c>DMDEV00092723</c> - <c>Erreur interne des Centralized Services (100370)</c>
        /// </summary>
        /// property not communicated
        public const int REJ_CS_PROPERTY_NOT_COMMUNICATED = -34;
        /// <summary>
        /// <c>DMDEV00092724</c> - <c>Erreur interne des Centralized Services (100371)</c>
        /// </summary>
        public const int REJ_CS_PROPERTY_IS_READ_ONLY = -35;
        /// <summary>
        ///<c>DMDEV00092725</c> - <c>Erreur interne des Centralized Services (100372)</c>
        /// </summary>
        // property name does not exist in 50X XML file
        public const int REJ_CS_PROPERTY_NAME_NOT_EXIST = -36;
        /// <summary>
        /// <c>DMDEV00092726</c> - <c>Erreur interne des Centralized Services (100373)</c>
        /// </summary>
        public const int REJ_CS_PROPERTY_INCOMPATIBLE_TYPE = -37;
        /// <summary>
        /// <c>DMDEV00092727</c> - <c>Erreur Interne des Centralized Services (100374)
        /// XML Parsing error</c>
        /// </summary>
        public const int REJ_CS_INTERNAL_ERROR = -38;
        /// <summary>
        /// <c>DMDEV00092728</c> - <c>Erreur interne des Centralized Services (100375)</c>
        /// </summary>
        /// property value not yet retrieved
        public const int REJ_CS_PROPERTY_NOT_RETRIEVED = -39;

        /// <summary>
        /// <c>DMDEV00092729</c> - <c>Erreur interne des Centralized Services (100376)</c>
        /// </summary>
        /// line number already exists in the CS
        public const int REJ_CS_LINE_NUMBER_ALREADY_EXISTS = -60;
        /// <summary>
        /// <c>DMDEV00092730</c> - <c>Erreur interne des Centralized Services (100377)</c>
        /// </summary>
        /// login name already exists in the CS
        public const int REJ_CS_LOGIN_NAME_ALREADY_EXISTS = -61;
        /// <summary>
        /// <c>DMDEV00092731</c> - <c>Erreur interne des Centralized Services (100378)</c>
        /// </summary>
        /// too many users on one line
        public const int REJ_CS_MANY_USERS_ON_THIS_LINE = -62;
        /// <summary>
        /// <c>DMDEV00092732</c> - <c>Erreur interne des Centralized Services (100379)</c>
        /// </summary>
        /// user not exists in the XML files
        public const int REJ_CS_USER_NOT_EXISTS = -63;
        /// <summary>
        /// <c>DMDEV00092733</c> - <c>Erreur interne des Centralized Services (100380)</c>
        /// </summary>
        /// index out of range on a user array
        public const int REJ_CS_INDEX_OUT_OF_RANGE = -70;
        /// <summary>
        /// <c>DMDEV00092734</c> - <c>Erreur interne des Centralized Services (100381)</c>
        /// </summary>
        /// Session ID does not exist in the CS
        public const int REJ_CS_SESSIONID_IS_NULL = -71;
        /// <summary>
        /// <c>DMDEV00092735</c> - <c>Erreur interne des Centralized Services (100382)</c>
        /// </summary>
        /// invalid line number (not between 2000-9998)
        public const int REJ_CS_UNVALID_LINE_NUMBER = -72;
        /// <summary>
        /// <c>DMDEV00092736</c> - <c>Erreur interne des Centralized Services (100383)</c>
        /// </summary>
        ///invalid login name ([a-z] [A-Z] [0-9] [_] [.])
        public const int REJ_CS_UNVALID_LOGIN = -73;
        /// <summary>
        /// <c>DMDEV00092737</c> - <c>Erreur interne des Centralized Services (100384)</c>
        /// </summary>
        /// TimeOut Exception when connecting to distant server
        public const int REJ_CS_TIMEOUT_EXPIRED = -101;
        /// <summary>
        /// <c>DMDEV00092738</c> - <c>Erreur interne des Centralized Services (100385)</c>
        /// </summary>
        /// Proxy Authentication is wrong
        public const int REJ_CS_PROXY_AUTHENTICATION_FAILED = -102;
        /// <summary>
        /// <c>DMDEV00092739</c> - <c>Erreur interne des Centralized Services (100386)</c>
        /// </summary>
        /// General Connection failed
        public const int REJ_CS_CONNECTION_FAILED = -103;
        /// <summary>
        /// <c>DMDEV00092740</c> - <c>Erreur interne des Centralized Services (100387)</c>
        /// </summary>
        /// XML parsing error
        public const int REJ_CS_XML_PARSING_ERROR = -104;
        /// <summary>
        /// <c>DMDEV00092741</c> - <c>Erreur interne des Centralized Services (100388)</c>
        /// </summary>
        /// Specific hostname error (not between 1-15 characters)
        public const int REJ_CS_UNVALID_HOSTNAME = -105;
        /// <summary>
        /// <c>DMDEV00092742</c> - <c>Erreur interne des Centralized Services (100389)</c>
        /// </summary>
        /// Specific error when redirection on remote node
        public const int REJ_CS_REMOTE_NODE_CONNECTION_FAILED = -106;

        // -------------------------------------------------------------------- //
        public const int REJ_BAD_SESSIONID = 55;
        // -------------------------------------------------------------------- //
        
        public const int SUCCESS = 0;

        /* -------------------- New errors codes from distant service --------------------*/
        public const int ERROR_BAD_FRAMEWORK_SESSION_IDENTIFIER = 1; // DMDEV00386526 - Erreur interne des Centralized Services (200400)
        /// <summary>
        /// Codes 1 to 14 overlap the 400-compatible codes (4 and 8 are both used above), so the
        /// message registered first for a shared value wins.
        /// </summary>
        public const int ERROR_INVALID_OPERATION = 2; // DMDEV00386527 - Erreur reseau Client-Serveur (200401)
        public const int ERROR_LICENSE_REQUIRED = 3; // DMDEV00386528 - Erreur interne des Centralized Services (200402)
        public const int ERROR_SERVICE_UNAVAILABLE = 4; // DMDEV00386529 - Erreur interne des Centralized Services (200403)
        public const int ERROR_BAD_PARAMETER_VALUE = 5; // DMDEV00386530 - Erreur interne des Centralized Services (200404)
        public const int ERROR_UNAUTHORIZED = 6; // DMDEV00386531 - Erreur interne des Centralized Services (200405)
        /// <summary>
        /// ERROR_SERVICE is never registered in the constructor, so GetMessageFromError(7) returns
        /// "Unknown ERROR (7)".
        /// </summary>
        public const int ERROR_SERVICE = 7; // DMDEV00386532 - Erreur interne des Centralized Services (200406)
        public const int ERROR_NOT_IMPLEMENTED = 8; // DMDEV00386533 - Implementation des Centralized Services non disponible (200408)
        public const int ERROR_INVALID_PARAMETER = 9; // DMDEV00386534 - Erreur interne des Centralized Services (200409)
        public const int ERROR_NO_AVAILABLE_DIRECTORY= 10; // DMDEV00386535 - Erreur interne des Centralized Services (200410)
        public const int ERROR_TOO_MUCH_REQUESTS= 11; // DMDEV00386536 - Erreur interne des Centralized Services (200411)
        public const int ERROR_NOT_READY= 12; // DMDEV00386537 - Erreur interne des Centralized Services (200412)
        public const int ERROR_SERVER_STOPPING= 13; // DMDEV00386538 - Erreur interne des Centralized Services (200413)
        public const int ERROR_UNEXPECTED= 14; // DMDEV00386539 - Erreur interne des Centralized Services (200414)
        /* -------------------- New errors codes from distant service --------------------*/

        // Codes of the central-services library (JalteVio)
        public const int OXO_OK = 0;
        public const int S_OK = 0;
        public const int E_OK = 0;
        public const int OXO_FUNCTION_FAILED = REJ_CS_INTERNAL_ERROR;
        public const int OXO_ERROR_INVALID_SESSION = REJ_BAD_SESSIONID;
        public const int OXO_LIB_INCONSISTENT_PARAMETERS = -107;
        public const int OXO_LIB_INCONSISTENT_ENCODING_DATA = -108;
        public enum E_Code { E_PBSYNCHRO = -109 }

        static RallarexError m_Instance = null;
        /// <summary>
        /// Shared by every caller and filled once by the private constructor; entries are never
        /// removed or overwritten.
        /// </summary>
        static Hashtable m_mapErrorMessage = null;
        
        // private constructor
        RallarexError()
        {
            // The table is rebuilt whenever the constructor runs, and m_Instance is what keeps
            // that to a single run.
            m_mapErrorMessage = new Hashtable();
            
            // 400 compatibility
            RallarexError.addMessageError(TSA_SUCCESS, "OK");
            // REJ_UNKNOWN_USER and ERROR_SERVICE_UNAVAILABLE share the value 4, so this message is
            // the one returned for 4 and the later "ServiceUnavailable" entry is ignored.
            RallarexError.addMessageError(REJ_UNKNOWN_USER, "ERROR - UnknownUser");
            RallarexError.addMessageError(REJ_SIP_USER, "ERROR - SIP Phone User");
            // REJ_INCORRECT_PASSWORD and ERROR_NOT_IMPLEMENTED share the value 8, so "BadPassword"
            // is kept and "NotImplemented" is dropped.
            RallarexError.addMessageError(REJ_INCORRECT_PASSWORD, "ERROR - BadPassword");
            RallarexError.addMessageError(REJ_INCORRECT_PARAMETERS, "ERROR - IncorrectParameter");
            RallarexError.addMessageError(REJ_BLOCKED_LOGIN, "ERROR - LoginIsBlocked");
            RallarexError.addMessageError(REJ_PASSWORD_TO_CHANGE, "ERROR - PasswordToChange");

            // Central services compatibility
            RallarexError.addMessageError(REJ_CS_PROPERTY_NOT_COMMUNICATED, "ERROR - ThePropertyNotCommunicated");
            RallarexError.addMessageError(REJ_CS_PROPERTY_IS_READ_ONLY, "ERROR - ThePropertyIsReadOnly");
            RallarexError.addMessageError(REJ_CS_PROPERTY_NAME_NOT_EXIST, "ERROR - ThePropertyNameNotExist");
            RallarexError.addMessageError(REJ_CS_PROPERTY_INCOMPATIBLE_TYPE, "ERROR - PropertyInvalidCast");
            RallarexError.addMessageError(REJ_CS_INTERNAL_ERROR, "ERROR - InternalCentralServiceError");
            RallarexError.addMessageError(REJ_CS_PROPERTY_NOT_RETRIEVED, "ERROR - PropertyNotRetrievedYet");
            RallarexError.addMessageError(REJ_CS_LINE_NUMBER_ALREADY_EXISTS, "ERROR - LineNumberAlreadyAffected");
            RallarexError.addMessageError(REJ_CS_LOGIN_NAME_ALREADY_EXISTS, "ERROR - LoginNameAlreadyExists");
            RallarexError.addMessageError(REJ_CS_MANY_USERS_ON_THIS_LINE, "ERROR - ManyUsersOnTheSameLine");
            RallarexError.addMessageError(REJ_CS_USER_NOT_EXISTS, "ERROR - UserDoesNotExist");
            RallarexError.addMessageError(REJ_CS_INDEX_OUT_OF_RANGE, "ERROR - IndexOutOfRange");
            RallarexError.addMessageError(REJ_CS_SESSIONID_IS_NULL, "ERROR - NullSessionID");
            RallarexError.addMessageError(REJ_CS_UNVALID_LINE_NUMBER, "ERROR - UnvalidLineNumber");
            RallarexError.addMessageError(REJ_CS_UNVALID_LOGIN, "ERROR - UnvalidLogin");
            RallarexError.addMessageError(REJ_CS_UNVALID_HOSTNAME, "ERROR - UnvalidHostName");
            RallarexError.addMessageError(REJ_CS_TIMEOUT_EXPIRED, "ERROR - TimeoutExpired");
            RallarexError.addMessageError(REJ_CS_PROXY_AUTHENTICATION_FAILED, "ERROR - ProxyAuthenticationFailed");
            RallarexError.addMessageError(REJ_CS_CONNECTION_FAILED, "ERROR - ConnectionFailed");
            RallarexError.addMessageError(REJ_CS_XML_PARSING_ERROR, "ERROR - XmlParsingError");
            RallarexError.addMessageError(REJ_BAD_SESSIONID, "ERROR - BadSessionId");

            // added on 11/10/2012 for V7 Services compatibility
            RallarexError.addMessageError(SUCCESS, "SUCCESS"); 
            RallarexError.addMessageError(ERROR_BAD_FRAMEWORK_SESSION_IDENTIFIER, "ERROR - BadFrameworkSessionIdentifier");
            RallarexError.addMessageError(ERROR_INVALID_OPERATION, "ERROR - InvalidOperation");
            RallarexError.addMessageError(ERROR_LICENSE_REQUIRED, "ERROR - LicenseRequired");
            RallarexError.addMessageError(ERROR_SERVICE_UNAVAILABLE, "ERROR - ServiceUnavailable");
            RallarexError.addMessageError(ERROR_BAD_PARAMETER_VALUE, "ERROR - BadParamterValue");
            RallarexError.addMessageError(ERROR_UNAUTHORIZED, "ERROR - Unauthorized");
            
            RallarexError.addMessageError(ERROR_NOT_IMPLEMENTED, "ERROR - NotImplemented");
            RallarexError.addMessageError(ERROR_INVALID_PARAMETER, "ERROR - InvalidParameter");
            RallarexError.addMessageError(ERROR_NO_AVAILABLE_DIRECTORY, "ERROR - NoAvailableDirectory");
            RallarexError.addMessageError(ERROR_TOO_MUCH_REQUESTS, "ERROR - TooMuchRequests");
            RallarexError.addMessageError(ERROR_NOT_READY, "ERROR - NotReady");
            RallarexError.addMessageError(ERROR_SERVER_STOPPING, "ERROR - ServerStopping");
            RallarexError.addMessageError(ERROR_UNEXPECTED, "ERROR - Unexpected");
        }

        // public API to get message from a Error code
        public static string GetMessageFromError(int iError)
        {
            // singleton creation
            try
            {
                // Lazy creation with no lock; two threads arriving together can both build an
                // instance and both refill the table.
                if (m_Instance == null)
                {
                    m_Instance = new RallarexError();
                }
                return getMessageError(iError);
            }
            catch (Exception e)
            {
                // Any failure during lookup is turned into a message string, so this method never
                // throws to its caller.
                return "Unknown ERROR (" + iError + ") - Exception : " + e.ToString();
            }
            
        }

        // public API to add a specific error code and specific message
        // error code already present are not affected
        public static void AddMessageWithError(int iError, string strMessage)
        {
            // singleton creation
            try
            {
                if (m_Instance == null)
                {
                    m_Instance = new RallarexError();
                }
                // Bare "ERROR -" and "ERROR - " prefixes, compared ignoring case, are rejected
                // because they carry no text. Any code already present keeps its first message.
                if (String.Compare(strMessage, "ERROR -", true) != 0 && String.Compare(strMessage, "ERROR - ", true) != 0)
                    addMessageError(iError, strMessage);
            }
            catch (Exception e)
            {
                // Errors while adding a message are swallowed, so a failed add leaves the table
                // unchanged without telling the caller.
                e.ToString();
            }
        }

        /// <summary>
        /// A code that is missing, or mapped to a blank message, gives "Unknown ERROR (n)"; for
        /// example, 999 gives "Unknown ERROR (999)".
        /// </summary>
        private static string getMessageError(int iError)
        {
            string strMessage = String.Empty;

            if (m_mapErrorMessage.ContainsKey(iError))
            {
                strMessage = Convert.ToString(m_mapErrorMessage[iError]);
                if(strMessage.Trim().Length == 0)
                    strMessage = "Unknown ERROR (" + iError + ")";
            }
            else
                strMessage = "Unknown ERROR (" + iError + ")";

            return strMessage;
        }

        /// <summary>
        /// First writer wins: a later call with the same code is ignored rather than replacing the
        /// message.
        /// </summary>
        private static void addMessageError(int iError, string strMessage)
        {
            // no error with same code should be added
            if (!m_mapErrorMessage.ContainsKey(iError))
            {
                m_mapErrorMessage[iError] = strMessage;
            }
        }

        /// <summary>
        /// Maps an exception to a CS error code. Anything not recognised below stays
        /// REJ_CS_INTERNAL_ERROR (-38).
        /// </summary>
        public static int ManageException(Exception ex)
        {
            int iErrorCode = RallarexError.REJ_CS_INTERNAL_ERROR;
            
            try {
                // Need to unwrap the exception in order to get rid of reflection wrappers
                if (ex is System.Reflection.TargetInvocationException)
                {
                    RallarexTrace.Trace("Dealing with TargetInvocationException...");
                    // Only one level of reflection wrapping is removed; a
                    // TargetInvocationException with a null InnerException leaves ex null, the
                    // next trace throws, and the catch below returns the default code.
                    ex = (Exception) ex.InnerException;
                }

                System.Net.WebException cEx = ex as System.Net.WebException;
                if (cEx != null)
                {
                    // This is the default for any WebException that is neither a timeout nor an
                    // HTTP 407 response.
                    iErrorCode = RallarexError.REJ_CS_CONNECTION_FAILED;
                    if (cEx.Status == WebExceptionStatus.Timeout)
                    {
			            // Verbosity is forced to Verbose before tracing, so the failure is logged
			            // even if a caller had silenced the trace.
			            RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Verbose);
                        RallarexTrace.Trace("TimeoutException");
                        iErrorCode = RallarexError.REJ_CS_TIMEOUT_EXPIRED;
                    }
                    else
                    {
                        RallarexTrace.Trace("Checking http response");
                        HttpWebResponse response = cEx.Response as HttpWebResponse;
                        // Response is null for failures that never reached HTTP, such as DNS or
                        // refused connections; those fall through to ConnectionFailed.
                        if (response != null && response.StatusCode == HttpStatusCode.ProxyAuthenticationRequired)
                        {
					        RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Verbose);
                            RallarexTrace.Trace("ProxyAuthenticationFailed");
                            iErrorCode = RallarexError.REJ_CS_PROXY_AUTHENTICATION_FAILED;
                        }
                        else
                        {
                            RallarexTrace.Trace("ConnectionFailed");
                            iErrorCode = RallarexError.REJ_CS_CONNECTION_FAILED;
                        }
                    }
                }
                else
                {
			        // Every non-web exception turns tracing back on, not just XML errors.
			        RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Verbose);
                    if (ex is System.Xml.XmlException)
                    {
                        RallarexTrace.Trace("XmlException");
                        iErrorCode = RallarexError.REJ_CS_XML_PARSING_ERROR;
                    }
                }
                // The full exception is always logged at debug level, in addition to the short
                // label written above.
                RallarexTrace.Trace(ex.ToString());
            }
            catch (Exception e)
            {
		        RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Verbose);
                RallarexTrace.Trace((int)RallarexTrace.LEVEL_CRITICAL_ERROR, e.ToString());
            }
            // The result is always a code from this class, even when classification itself throws.
            return iErrorCode;
        }
    }
    #endregion
    
    #region RallarexTrace Class
    /// <summary>
    /// Process-wide trace logger. The first call to any static member creates the instance, using
    /// the default file when InitialiseLog was not called first.
    /// </summary>
    [Guid("26EAD739-6A11-4727-B49E-C143A783156D")]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class RallarexTrace
    {
	    /// <summary>
	    /// Public and unguarded; once any Trace, GetLevel, SetLevel or SetVerbosity call has
	    /// created the default instance, InitialiseLog no longer has any effect.
	    /// </summary>
	    public static RallarexTrace m_Instance = null;
        static Assembly m_callingAssembly = null;
	
        /// <summary>
        /// The default log is CentralServices.log in the user's Personal folder.
        /// </summary>
        RallarexTrace()
        {
            Initialise(Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal),
                          "CentralServices.log"));
        }

        #region Level enum (used for com clients)
        /// <summary>
        /// To be used from com clients only, as the Trace method
        /// received only the int value equivalent of those that are
        /// declared into this enum
        /// </summary>
        [ComVisible(true)]
        [Guid("7842652A-00DA-416a-A4EB-07F15994E9A0")]
        public enum Verbosity
        {
            /// <summary>
            /// COM clients pass these values as plain ints, so their numeric values must stay
            /// fixed.
            /// </summary>
            Silent = 0,
            Verbose = 1,
            Warning = Verbose,
            TraceNormal = Verbose,
        }
        #endregion

        #region Initialisation 

        // constructor
        RallarexTrace(string strFileName)
        {
            Initialise(strFileName);
        }

        RallarexTrace(ILogDelegate logDelegate)
        {
            // In delegate mode no file is used; traceLog sends everything to the delegate and
            // skips the level filter.
            m_strFileName = null;
            m_bWriteInConsole = true;
            m_bWriteInFile = true;
            m_iLevel = RallarexTrace.LEVEL_DEBUG;
            m_verbosity = Verbosity.Verbose;
            m_logDelegate = logDelegate;
        }

        private void Initialise(string strFileName)
        {
            m_strFileName = strFileName;
            m_bWriteInConsole = true;
            m_bWriteInFile = true;
            m_iLevel = RallarexTrace.LEVEL_DEBUG;
            m_verbosity = Verbosity.Verbose;
            
            try
            {
                // Each initialisation truncates the log: the old file is deleted and a header
                // naming the calling and executing assemblies is written.
                File.Delete(m_strFileName);
                StreamWriter m_File = File.CreateText(m_strFileName);
                // m_callingAssembly is null when the default constructor runs before any
                // InitialiseLog call, so only this assembly is described.
                foreach (Assembly asm in new Assembly[]{m_callingAssembly, Assembly.GetExecutingAssembly()}) {
                    if (asm != null) {
                        m_File.WriteLine("------------------------------------------------------------------------");
                        m_File.WriteLine("Name      : " + asm.GetName().Name);
                        m_File.WriteLine("Version   : " + asm.GetName().Version);
                        m_File.WriteLine("Code Base : " + asm.GetName().CodeBase);
                    }
                }
                m_File.WriteLine("------------------------------------------------------------------------");
                // If opening or writing fails (for example, the file is held by another process),
                // the exception is ignored and later appends may still succeed.
                m_File.Close();

            }
            catch (Exception ex)
            {
                // File already open - ignore
                ex.ToString();
            }
        }
        public static void InitialiseLog(string strFileName)
        {
            if (m_Instance == null) {
                // GetCallingAssembly must be read here, in the public entry point, so that it
                // names the client's assembly rather than this one.
                m_callingAssembly = Assembly.GetCallingAssembly();
                m_Instance = new RallarexTrace(strFileName);
            }
        }

        public static void InitialiseLog(ILogDelegate logDelegate)
        {
            if (m_Instance == null) {
                m_callingAssembly = Assembly.GetCallingAssembly();
                m_Instance = new RallarexTrace(logDelegate);
            }
        }
        #endregion

        #region Write trace API
        /// <summary>
        /// Never throws, so tracing cannot disturb the code being traced.
        /// </summary>
        public static void Trace(int level, string message)
        {
            try
            {
                if (m_Instance == null)
                {
                    m_Instance = new RallarexTrace();
                }
                
                m_Instance.traceLog(level, message);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Unlike Trace, these accessors are not wrapped in try/catch, so a failure while building
        /// the default instance reaches the caller.
        /// </summary>
        public static int GetLevel()
        {
            if (m_Instance == null)
            {
                m_Instance = new RallarexTrace();
            }
            return m_Instance.m_iLevel;
        }

        public static void SetLevel(int level)
        {
            if (m_Instance == null)
            {
                m_Instance = new RallarexTrace();
            }
            m_Instance.m_iLevel = level;
        }

        /// <summary>
        /// Write message in trace
        /// (default level LEVEL_DEBUG)
        /// </summary>
        public static void Trace(string message)
        {
           try
            {
                if (m_Instance == null)
                {
                    m_Instance = new RallarexTrace();
                }
                
                m_Instance.traceLog(RallarexTrace.LEVEL_DEBUG, message);
            }
            catch
            {}
        
        }

        /// <summary>
        /// Set trace verbosity
        /// If true, verbose mode will be loaded
        /// </summary>
        [ComVisible(false)]
        public static void SetVerbosity(Verbosity verbosity) {
            if (m_Instance == null)
            {
                m_Instance = new RallarexTrace();
            }
            m_Instance.SetVerbosityImpl(verbosity);
        }

        /// <summary>
        /// Switching to Silent logs a notice first, while output is still enabled. The "Verbose"
        /// notice is only written for delegates, and after the change has taken effect.
        /// </summary>
        [ComVisible(false)]
        private void SetVerbosityImpl(Verbosity verbosity) 
        {
            bool verbosityChanged = (m_verbosity != verbosity);
            if (verbosityChanged && verbosity == Verbosity.Silent) {
                traceLog(LEVEL_INFO, "Setting trace verbosity to Silent"); // To add in all cases
            }
            m_verbosity = verbosity;
            if (m_logDelegate != null) {
                m_logDelegate.SetVerbosity(verbosity);
                if (verbosityChanged) {
                    traceLog(LEVEL_INFO, "Setting trace verbosity to Verbose");
                }
            }
        }

        /// <summary>
        /// Messages below m_iLevel are dropped only on the file/console path; delegates receive
        /// every level.
        /// </summary>
        private void traceLog(int level, string message)
        {
            try
            {
                if (m_verbosity == Verbosity.Verbose) {
                    if (m_logDelegate != null) {
                        m_logDelegate.AddTrace(level, message);
                    } else {
                        DateTime date = DateTime.Now;
                    
                        // Example prefix: "[" + date + ":045]" for 45 ms. The date part follows
                        // the current culture's format.
                        string tracemsg = "[" + date +":"+ date.Millisecond.ToString ("000") + "]" + message;
                    
                        if (level >= m_iLevel)
                        {
                            if (m_bWriteInConsole)
                            {
                                Console.WriteLine (tracemsg);
                            }
                        
                            if (m_bWriteInFile)
                            {
                                // The file is opened and closed for each message, so the log can
                                // be read or rotated between writes, at the cost of one open per
                                // line.
                                StreamWriter fileStream = File.AppendText(m_strFileName);
                                if (fileStream != null)
                                {
                                    try {
                                        fileStream.WriteLine(tracemsg);
                                    } finally {
                                        fileStream.Close();
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch(Exception)
            {
            }
        }
        #endregion

        #region Other methods

        /// <summary>
        /// Throws NullReferenceException if no instance exists yet. Changing the name redirects
        /// later appends without writing a new header.
        /// </summary>
        public static string OutputFileName
        {
            get{
                return m_Instance.m_strFileName;
            }
            set {
                m_Instance.m_strFileName = value;
            }
        }
        #endregion

        /// <summary>
        /// Higher values are more severe; traceLog keeps a message when level &gt;= m_iLevel. The
        /// default threshold, LEVEL_DEBUG, keeps everything.
        /// </summary>
        public const int LEVEL_DEBUG = 0;
        public const int LEVEL_INFO = 1;
        public const int LEVEL_WARNING = 2;
        public const int LEVEL_ERROR = 3;
        public const int LEVEL_CRITICAL_ERROR = 4;

        /// <summary>
        /// The levels the central-services library traces at (ILogDelegate maps them to severities).
        /// </summary>
        public const int LevelVerbose = 0;
        public const int LevelLog = 1;
        public const int LevelInfo = 2;
        public const int LevelWarning = 3;
        public const int LevelError = 4;
        public const int VERBOSE = LevelVerbose;
        public const int TraceNormal = LevelLog;
        public const int WARNING = LevelWarning;
        public const int TraceError = LevelError;

        private string m_strFileName;
        private int m_iLevel;
        private bool m_bWriteInConsole;
        private bool m_bWriteInFile;

        private Verbosity m_verbosity;
        private ILogDelegate m_logDelegate;
    }
    #endregion

    #region AssemblySettings Class
    /// <summary>
    /// Reads the "assemblySettings" section from "&lt;assembly file name&gt;.config" in the current
    /// working directory, not the directory the assembly lives in.
    /// </summary>
    [Guid("43A06A6F-2127-435a-B0FA-A4FDD94B062E")]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class AssemblySettings
    {
        private IDictionary settings;

        /// <summary>
        /// GetCallingAssembly here names the assembly that constructed the object, so the file is
        /// chosen by the caller.
        /// </summary>
        public AssemblySettings()
            : this(Assembly.GetCallingAssembly())
        { }

        public AssemblySettings(Assembly asm)
        {
            settings = GetConfig(asm);
        }

        /// <summary>
        /// Missing keys, and a missing section, both give String.Empty, never null.
        /// </summary>
        public string this[string key]
        {
            get
            {
                // we don't use Settings["name"] to make this class
                // COM compatible.
                string value = null;
                if (settings != null)
                    value = settings[key] as string;

                if (value != null)
                    return value;
                return String.Empty;
            }
        }

        public static IDictionary GetConfig()
        {
            return GetConfig(Assembly.GetCallingAssembly());
        }

        /// <summary>
        /// Throws if the config file does not exist or is not well-formed XML. Returns null when
        /// the file has no assemblySettings element.
        /// </summary>
        public static IDictionary GetConfig(Assembly asm)
        {
            // NOTE: This duplicates code from the ConfigurationSettings class, but
            // we can't use ConfigurationSettings to get the section we want
            // because it is tied to AppDomain configuration files.  The approach
            // below works for all types of executables.
            string appConfigPath = Path.Combine(Directory.GetCurrentDirectory(),
                Path.GetFileName(asm.Location) + ".config");

            XmlDocument doc = new XmlDocument();
            // With both resolvers null, external DTDs and entities are never fetched while loading
            // the file.
            doc.XmlResolver = null;
            XmlTextReader reader = new XmlTextReader(appConfigPath);
            reader.XmlResolver = null;
            doc.Load(reader);

            XmlNodeList nodes = doc.GetElementsByTagName("assemblySettings");
            foreach (XmlNode node in nodes)
            {
                // GetElementsByTagName matches on qualified name, so a prefixed element is
                // filtered out by this LocalName check; only the first match is used.
                if (node.LocalName == "assemblySettings")
                {
                    DictionarySectionHandler handler = new DictionarySectionHandler();
                    IDictionary dict = (IDictionary)handler.Create(null, null, node);
                    return dict;
                }
            }
            return null;
        }
    }
    #endregion

    #region CSCertificatePolicy Class
    /// <summary>
    /// Délégation explicite de l'interface ICertificatePolicy de manière à rendre
    ///    le service compatible Com
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    [Guid("54AD0A89-3211-4c26-ACC6-F9FD55530D3C")]
    public class CSCertificatePolicy:ICertificatePolicy {

        /// <summary>
        /// Needs a public parameterless constructor so COM clients can create it.
        /// </summary>
        public CSCertificatePolicy()
        {
        }

        /// <summary>
        /// Implementation de la partie virtuelle de l'interface
        ///    ICertificatePolicy
        /// </summary>
        /// <param name="srvPoint">serveur a contacter</param>
        /// <param name="certificate">object certification</param> 
        /// <param name="request">request WEB</param> 
        /// <param name="certificateProblem">code de certification</param> 
        /// <returns>vrai si le certificat ne présente aucun problème</returns>
        public bool CheckValidationResult(ServicePoint srvPoint,
                                   X509Certificate certificate,
                                   WebRequest request,
                                   int certificateProblem) {
            // Seuls les certificats valides sont acceptés
            return certificateProblem == 0;
        }
    }
    #endregion

}
