/*
 * Declares contracts only, with no state or behavior of its own. The largest is the COM-visible
 * central-services API: every member reports its outcome as an int and passes data back through
 * out parameters. Two small interfaces ask for the session's privilege level and whether a
 * property may be read or written. One contract covers a login run on its own thread, and four
 * delegates give the handler signatures for node, site-status and global-synchronization events.
 * COM clients bind to the API interface's member order and signatures, so new members belong at
 * the end.
 */
using System;
using System.Runtime.InteropServices;

namespace JalteVio
{
    /// <summary>
    /// The central-services API: what CaocCentralServices offers its clients and hands on to
    /// CaocCSMapper, which does the work.
    /// </summary>
    [ComVisible(true)]
    public interface IaocCentralServices
    {
        /// <summary>
        /// SetConnectionParameters2 and GetConnectionParameters2 are the same pair with a
        /// secure-connection flag added, and only those variants let a client set or read that
        /// flag.
        /// </summary>
        int SetConnectionParameters(string strIPAddress, int iPort, int iTimeout);
        int GetConnectionParameters(out string strIPAddress, out int iPort, out int iTimeout);
        int SetProxyParameters(string strIPAddress, int iPort, string strLogin, string strPassword);
        int SetDebugParameters(int iDebugFlag);
        int GetCapabilities(out int iCapabilities);
        int GetOXOTime(string strRemoteTime, out string strOXOTime, out int iOXODiffTime);
        /// <summary>
        /// Takes an int of the kind every member here returns and passes back a message text for it
        /// through message.
        /// </summary>
        int GetErrorMessageFromCode(int error, out string message);
        int LoginUser(string strLoginName, string strPassword);
        int ChangePassword(string strOldPassword, string strNewPassword);
        int LogoutUser();
        int SetSessionId(string strSessionId);
        int SetSessionUser(string strUserLoginName);
        int GetSessionId(out string strSessionId);
        int GetGlobalProperties();
        int ReadGlobalProperty(string strPropertyName, out CSProperty property);
        /// <summary>
        /// iAvailable is a second out int, separate from the method's own int result; the Int and
        /// String readers of both global and user properties share this shape.
        /// </summary>
        int ReadGlobalPropertyString(string strPropertyName, out string strValue, out int iAvailable);
        int ReadGlobalPropertyInt(string strPropertyName, out int iValue, out int iAvailable);
        int WriteGlobalProperty(string strPropertyName, CSProperty property);
        int WriteGlobalPropertyInt(string strPropertyName, int iValue);
        int WriteGlobalPropertyString(string strPropertyName, string strValue);
        int CommitGlobalProperties();
        int GetUserProperties();
        /// <summary>
        /// Count-then-index shape: GetUsers returns a count in num and ReadUserAt reads one entry
        /// by index; GetCallLog with ReadCallLogAt and GetPhoneBookByName with ReadPhoneBookAt
        /// follow the same pattern.
        /// </summary>
        int GetUsers(out int num);
        int ReadUserAt(int index, out CSUser user);
        int ReadUserProperty(string strPropertyName, out CSProperty property);
        int ReadUserPropertyString(string strPropertyName, out string strValue, out int iAvailable);
        int ReadUserPropertyInt(string strPropertyName, out int iValue, out int iAvailable);
        int WriteUserProperty(string strPropertyName, CSProperty property);
        int WriteUserPropertyString(string strPropertyName, string strValue);
        int WriteUserPropertyInt(string strPropertyName, int iValue);
        int CommitUserProperties();
        int GetCallLog(out int num);
        int ReadCallLogAt(int index, out CSCallLog callLog);
        /// <summary>
        /// Starts a search by name. On each call GetNextResults returns an array of contacts along
        /// with a searchStatus, and StopSearch reports through stopped whether the search was
        /// stopped.
        /// </summary>
        int SearchByFullName(string strName);
        int GetNextResults(out int searchStatus, out CSUdaContact[] csUdaContacts);
        int StopSearch(out bool stopped);
        int GetPhoneBookByName(string strName, out int num);
        int ReadPhoneBookAt(int index, out CSPhoneBook phonebook);
        int GetAppLicense(out int Result, out int SoftWareRelease, out int LicObtained, out int LicRequested, out int LicType, out int Expiration);
        int FreeAppLicense();
        int GetInfoAppLicense(int licType, int licId, out int licAppConsumed, out int licAppTotal, out int licAppValidity);
        int LoginAdmin(string strLoginName, string strPassword);
        int LogoutAdmin();
        int AddNode(string ipAddress, int port, bool secureConnection);
        int SetNode(CSNode node);
        int DeleteNode(CSNode node);
        int GetNetworkGlobalProperties(bool localOnly, out CSNetwork network);
        int CommitNetworkGlobalProperties();
        int GetUserProfile(CSShortUser shortUser, out CSUserProfile userProfile);
        int SetUserProfile(CSUserProfile userProfile);
        int GetUserState(CSShortUser shortUser, out CSUserState userState);
        int SetUserState(CSUserState user);
        int SetOXOTime(System.DateTime time);
        int GetPhoneBookSynchronizer(out CSPhoneBookSynchronizer phoneBookSynchronizer);
        int SetConnectionParameters2(string strIPAddress, int iPort, bool bSecureConnection, int iTimeout);
        int GetConnectionParameters2(out string strIPAddress, out int iPort, out bool bSecureConnection, out int iTimeout);
        /// <summary>
        /// Like LoginUser, but it also returns a suggested port and secure-connection flag, the
        /// same pair that GetSuggestedPort returns on its own.
        /// </summary>
        int LoginUser2(string strLoginName, string strPassword, out int iSuggestedPort, out bool bSuggestSecuredConnection);
        int GetSuggestedPort(out int iSuggestedPort, out bool bSuggestSecuredConnection);
        int TestConnectionParameters(int port, bool secureConnection, out string apiVersion);
        /// <summary>
        /// Takes addresses, ports and secure flags each as a single string, unlike
        /// TestConnectionParameters, which takes one port and one flag.
        /// </summary>
        int TestConnectionEx(string strIPAddressList, string strPortList, string strSecureList, int TimeOut);
        int GetOxoRelease(out int iRelease);
        int GetOxoTarget(out string iTarget);
    }

    /// <summary>
    /// The privilege level of the current session, which the property access controls check.
    /// </summary>
    public interface IQueryPrivilageLevel
    {
        int GetCurrentPrivilageLevel();
    }

    /// <summary>
    /// Decides whether a property may be read or written at the current privilege level.
    /// </summary>
    public interface IAccessControl
    {
        bool IsReadable(CSProperty property);
        bool IsWritable(CSProperty property);
    }

    /// <summary>
    /// A user login run on its own thread (CSAsyncLogin).
    /// </summary>
    [ComVisible(true)]
    public interface ICSAsyncLogin
    {
        /// <summary>
        /// Receives the central-services instance to log in through, together with the credentials;
        /// Alive, getResult and Abort then act on that one login.
        /// </summary>
        void Login(CaocCentralServices _jalteVio, string _user, string _password);
        void Abort();
        bool Alive();
        int getResult();
    }

    /// <summary>
    /// All four delegates follow the sender-plus-arguments event form, and node additions and
    /// deletions share NodeEventArgs.
    /// </summary>
    public delegate void NodeAddedEventHandler(object sender, NodeEventArgs e);

    public delegate void NodeDeletedEventHandler(object sender, NodeEventArgs e);

    public delegate void SiteStatusEventHandler(object sender, SiteStatusEventArgs e);

    public delegate void GlobalSynchroEventHandler(object sender, GlobalSynchroEventArgs e);
}
