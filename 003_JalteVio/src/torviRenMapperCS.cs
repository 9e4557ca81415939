/*
 * Gives callers an int-coded front end to several SOAP service proxies. It stores host, port,
 * timeout and proxy settings, and logs a user in and out through the phone service. It fetches the
 * global properties from the oxo service into a local m_GlobalData cache, which the Read and Write
 * methods work on and CommitGlobalProperties sends back. It also loads the user list into m_vUsers
 * for ReadUserAt. Most methods call InitConnection before a remote call and turn any exception
 * into a code through RallarexError.ManageException. Callers set connection parameters first, then
 * call LoginUser, then GetGlobalProperties or GetUsers before reading those caches.
 */
using System;
using System.Web;
using System.Web.Services.Protocols;

using TorviRen;
using GallaRen;
using JalteVio.PhoneServiceWrapper;
using JalteVio.AppService;
using GallaRen.OxoServiceWrapper;

namespace JalteVio
{   public partial class CaocCSMapper : IaocCentralServices, IDisposable, IQueryPrivilageLevel
    {
        /// <summary>
        /// Stores the server address, port and timeout for later connections without contacting the
        /// server. A null address throws on Length and the catch turns that into a code. An empty
        /// address returns AOC_BAD_PARAMETER and changes nothing. Unlike SetConnectionParameters2,
        /// it leaves m_bSecureConnection and m_strWebServiceUrl as they were.
        /// </summary>
        public int SetConnectionParameters(
            string strIPAddress,   // Setter
            int iPort,   // Setter
            int iTimeout )
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;

            try
            {
                if (strIPAddress.Length == 0)
                {
                    RallarexTrace.Trace(3, "The hostname is not valid !");
                    err = RallarexErrorCode.AOC_BAD_PARAMETER;
                }
                else
                {
                    RallarexTrace.Trace("SetConnectionParameters " + strIPAddress + " " + iPort + " " + iTimeout);
                    m_strIPAddress = strIPAddress;
                    m_iPort = iPort;
                    // A zero or negative timeout selects DEFAULT_TIMEOUT, so -5 or 0 store
                    // DEFAULT_TIMEOUT while 30000 is stored unchanged.
                    if (iTimeout <= 0)
                        m_iTimeOut = DEFAULT_TIMEOUT;	// default 60 seconds
                    else
                        m_iTimeOut = iTimeout;
                    // The type records which setter ran last; a later SetConnectionParameters2
                    // switches it to VERSION2.
                    m_connectionParametersType = ConnectionParametersType.VERSION1;
                    err = RallarexErrorCode.AOC_SUCCESS;
                }
            }
            catch (Exception exc)
            {
                // ManageException turns the caught exception into the returned code, so no
                // exception leaves this method.
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Same address and timeout rules as SetConnectionParameters, but it also records whether
        /// HTTPS is used, marks the settings as VERSION2 and clears m_strWebServiceUrl. The timeout
        /// is traced as milliseconds.
        /// </summary>
        public int SetConnectionParameters2(
            string strIPAddress,   // Setter
            int iPort,   // Setter
            bool bSecureConnection,
            int iTimeout)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;

            try
            {
                if (strIPAddress.Length == 0)
                {
                    RallarexTrace.Trace(3, "The hostname is not valid !");
                    err = RallarexErrorCode.AOC_BAD_PARAMETER;
                }
                else
                {
                    RallarexTrace.Trace(1, "Connection parameters");
                    RallarexTrace.Trace(1, "IP address        : " + strIPAddress);
                    RallarexTrace.Trace(1, "Port              : " + iPort);             
                    RallarexTrace.Trace(1, "HTTPS             : " + bSecureConnection);
                    RallarexTrace.Trace(1, "Timeout           : " + iTimeout + " ms");
                    
                    m_strIPAddress = strIPAddress;
                    m_iPort = iPort;
                    m_bSecureConnection = bSecureConnection;
                    if (iTimeout <= 0)
                        m_iTimeOut = DEFAULT_TIMEOUT;	// default 60 seconds
                    else
                        m_iTimeOut = iTimeout;
                    m_connectionParametersType = ConnectionParametersType.VERSION2;
                    m_strWebServiceUrl = string.Empty;  // Invalidate cached URL
                    err = RallarexErrorCode.AOC_SUCCESS;
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "SetConnectionParameters2 failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Returns the address, port and timeout last stored by either SetConnectionParameters
        /// variant; the HTTPS flag is only available through GetConnectionParameters2. The outs are
        /// preset to empty and -1 so that they are assigned even if the try block fails.
        /// </summary>
        public int GetConnectionParameters( 
            out string strIPAddress,    // Accessor
            out int    iPort,     // Accessor
            out int    iTimeout)  // Accessor
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;
            
            strIPAddress = "";
            iPort        = -1;
            iTimeout     = -1;
            
            try
            {
                strIPAddress = m_strIPAddress;
                iPort        = m_iPort;
                iTimeout     = m_iTimeOut;
                err          = RallarexErrorCode.AOC_SUCCESS;
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// Same as GetConnectionParameters plus the HTTPS flag. After a VERSION1 setup that flag
        /// holds whatever an earlier SetConnectionParameters2 stored, or its initial value.
        /// </summary>
        public int GetConnectionParameters2( 
            out string strIPAddress,    // Accessor
            out int    iPort,           // Accessor
            out bool   bSecureConnection,
            out int    iTimeout)        // Accessor
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;
            
            strIPAddress = "";
            iPort        = -1;
            bSecureConnection = false;
            iTimeout     = -1;
            
            try
            {
                strIPAddress = m_strIPAddress;
                iPort        = m_iPort;
                bSecureConnection = m_bSecureConnection;
                iTimeout     = m_iTimeOut;
                err          = RallarexErrorCode.AOC_SUCCESS;
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// Probes a port and scheme by pointing the shared XmlOxo proxy at them for one
        /// getAPIVersion call, without changing the stored connection settings. Success means the
        /// server answered with a non-empty version string; an empty answer keeps AOC_BAD_STATE.
        /// When m_xmlOxoService is still null, no call is made and AOC_BAD_STATE is returned.
        /// </summary>
        public int TestConnectionParameters(int port, bool secureConnection, out string apiVersion)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;    //===== 6.3.1ter COVERITY BAD_STATE =====
            apiVersion = String.Empty;

            try
            {
                RallarexTrace.Trace("TestConnectionParameters " + port + " " + secureConnection);
                if (m_xmlOxoService != null)
                {
                    // The finally block puts this URL back even when getAPIVersion throws, so a
                    // failed probe does not leave later calls aimed at the tested port; the
                    // exception then reaches the outer catch.
                    string oldUrl = m_xmlOxoService.Url;    // Cache URL...
                    
                    try
                    {
                        // The tested endpoint is the address BuildAddress gives for this port and
                        // scheme with XmlOxo appended.
                        m_xmlOxoService.Url = (BuildAddress(port, secureConnection) + "XmlOxo");
                        RallarexTrace.Trace(1, "XmlOxoSevice.getAPIVersion");
                        // A null answer leaves apiVersion null rather than empty, and the check
                        // below treats it as failure.
                        apiVersion = m_xmlOxoService.getAPIVersion(string.Empty);
                        
                        if (apiVersion != null && apiVersion.Length > 0)
                            err = RallarexErrorCode.AOC_SUCCESS;
                    }
                    finally
                    {
                        m_xmlOxoService.Url = oldUrl;   // Restore cached URL
                        RallarexTrace.Trace(1, "Url has been reset to: " + m_xmlOxoService.Url);
                    }
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            RallarexTrace.Trace("TestConnectionParameters end.");
            
            return err;
        }

        /// <summary>
        /// Stores the proxy address, port and credentials and then calls InitConnection at once, so
        /// the result is InitConnection's code rather than a plain success. An empty proxy address
        /// returns AOC_BAD_PARAMETER and keeps the old proxy settings. Login and password are
        /// stored as given.
        /// </summary>
        public int SetProxyParameters( 
            string strIPAddress,    // Setter
            int iPort,       // Setter
            string strLogin,
            string strPassword) // Setter
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;

            try
            {
                RallarexTrace.Trace("SetProxyParameters " + strIPAddress + " " + iPort);

                if(strIPAddress.Length == 0)
                {
                    RallarexTrace.Trace(3, "The proxy name is not valid !");
                    err = RallarexErrorCode.AOC_BAD_PARAMETER;
                }
                else
                {
                    m_strProxyAddress = strIPAddress;
                    m_iProxyPort = iPort;
                    m_strProxyLogin = strLogin;
                    m_strProxyPassword = strPassword;
                    err = InitConnection();
                }	
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            return err;
        }

        /// <summary>
        /// Passes the flag straight to RallarexTrace.SetLevel. The call itself is traced before the
        /// level changes, so whether that line is written depends on the old level.
        /// </summary>
        public int SetDebugParameters(int iDebugFlag)		
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            try
            {
                RallarexTrace.Trace("SetDebugParameters " + iDebugFlag);
                RallarexTrace.SetLevel(iDebugFlag);

                err = RallarexErrorCode.AOC_SUCCESS;
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
				
            return err;
        }

        /// <summary>
        /// Reports capabilities by trying InitConnection. AOC_SUCCESS and the return codes 4, 8,
        /// 22, 38 and 60 set iCapabilities to 1 and are turned into AOC_SUCCESS. Any other code is
        /// returned unchanged with iCapabilities left at 0, and an exception also resets it to 0.
        /// </summary>
        public int GetCapabilities(out int iCapabilities)	
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;		//===== 6.3.1ter COVERITY BAD_STATE =====
            iCapabilities = 0;

            try
            {
                RallarexTrace.Trace("GetCapabilities");

                err = InitConnection();
                switch(err)
                {
                    case RallarexErrorCode.AOC_SUCCESS:
                    case 4:
                    case 8:
                    case 22:
                    case 38:
                    case 60:
                        iCapabilities = 1; 	//provision for future capabilities 
                        err = RallarexErrorCode.AOC_SUCCESS;
                        break;
                }

            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
                iCapabilities = 0;
            }
				
            return err;
        }

        /// <summary>
        /// Sends the caller's time string to getOXOTime and returns the server's time string plus a
        /// difference parsed as a base-10 int. When the server refuses, the outs stay empty and 0
        /// and the status label is traced.
        /// </summary>
        public int GetOXOTime(
            string strRemoteTime,	// Setter
            out string strOXOTime,		// Accessor
            out int iOXODiffTime	)		// Accessor
        {
            int err                              = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            strOXOTime                           = "";
            iOXODiffTime                         = 0;

            try
            {
                RallarexTrace.Trace("GetOXOTime " + strRemoteTime);
                err = InitConnection();
                if (err == RallarexErrorCode.AOC_SUCCESS)
                {
                    RallarexTrace.Trace(1, "XmlOxoService.getOXOTime");	//1 TRACELEVEL_SESSION				
                    OXOTimeResult xmlOXOTimeResult = m_xmlOxoService.getOXOTime(strRemoteTime);
                    // The server's status code becomes this method's result directly, so any code
                    // other than AOC_SUCCESS is passed back as is.
                    err = xmlOXOTimeResult.status.code;

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        RallarexTrace.Trace("GetOXOTime OK");
                        RallarexTrace.Trace("OXODiffTime (before conversion to int) : " + xmlOXOTimeResult.OXODiffTime);
                        strOXOTime = xmlOXOTimeResult.OXOTime;
                        // Base 10 accepts a leading minus, so "-3600" gives -3600, and a null
                        // string gives 0. Text that is not an integer, or that is outside the int
                        // range, throws and is caught below. strOXOTime has already been assigned
                        // by then, so that out can be set while the code reports failure.
                        iOXODiffTime = System.Convert.ToInt32(xmlOXOTimeResult.OXODiffTime, /*decimal*/ 10);
                        RallarexTrace.Trace(1, "OXOTime" + strOXOTime);
                        RallarexTrace.Trace(0, "OXODiffTime : " + iOXODiffTime);
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "GetOXOTime failed : " + xmlOXOTimeResult.status.label);
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "GetOXOTime: InitConnection failed" + err);
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Looks up the text for a code through RallarexError.GetMessageFromError. message is set
        /// to empty if the lookup throws, so the out is assigned on every path.
        /// </summary>
        public int GetErrorMessageFromCode(
            int error,
            out string message)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;		//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("GetErrorMessageFromCode " + error);

                message = RallarexError.GetMessageFromError(error);
                err = RallarexErrorCode.AOC_SUCCESS;
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
                message = "";
            }
            
            return err;
        }

        /// <summary>
        /// Runs LoginUser, then copies the suggested port and HTTPS flag that it cached. The outs
        /// come from the fields whatever LoginUser returned. If the login stopped before the server
        /// answered, they hold values from an earlier login or the fields' initial values.
        /// </summary>
        public int LoginUser2(
            string strLoginName,
            string strPassword,
            out int iSuggestedPort,
            out bool bSuggestSecureConnection)
        {
            iSuggestedPort = 0;
            bSuggestSecureConnection = true;

            int err = LoginUser(strLoginName, strPassword);
            iSuggestedPort = m_iSuggestedPort;
            bSuggestSecureConnection = m_bSuggestSecureConnection;
           
            return err;
        }

        /// <summary>
        /// Logs in through the phone service. On success it keeps the session id, the login name,
        /// the stripped password, and the user's names and line number in m_UserData for later
        /// calls. It also derives a suggested port and scheme from the server's redirect fields. A
        /// null or empty login name makes no server call, switches tracing to silent and returns
        /// AOC_BAD_STATE.
        /// </summary>
        public int LoginUser( 
            string strLoginName,
            string strPassword)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                if (strLoginName==null || strLoginName.Length==0)
                {
                    // Missing user name must be handled immediately and silently
                    RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Silent);	//(321)
                    RallarexTrace.Trace(3, "The user Login Name is NULL or empty");
                }
                else
                {
                    RallarexTrace.Trace("LoginUser " + strLoginName);
                    char cChar;
                    // Removes the control characters and the space, 0x00 to 0x20, from the
                    // password before sending it. None of these is a regex metacharacter, so each
                    // pattern matches only itself: a, b, space, c, tab becomes abc. A null
                    // password makes Regex.Replace throw, and the outer catch turns that into a
                    // code.
                    for(int i=0x00;i<=0x20;i++)
                    {
                        cChar = System.Convert.ToChar(i);
                        strPassword = System.Text.RegularExpressions.Regex.Replace(strPassword, cChar.ToString(), "");
                    }

                    err = InitConnection();
                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        UserLogin userLogin     = m_phoneServiceFactory.CreateUserLogin();	
                        userLogin.loginName     = strLoginName;
                        userLogin.password      = strPassword;
                        RallarexTrace.Trace(1,"XmlPhoneService.login");

                        // Call login() only once.
                        PhoneServiceWrapper.RallarexLogonResult loginResult = m_xmlPhoneService.login(userLogin);

						RallarexTrace.Trace("newAddress : " + loginResult.newAddress);
						RallarexTrace.Trace("newPort : " + loginResult.newPort);

                        // OPS 6.2.0 SP9 / API 6.8: Determine whether to use HTTPS or HTTP
						// Changed: Only parse if newAddress has relevant format.
                        bool hasValidNewAddress = false;
						// The lower-cased prefix of newAddress picks the suggested secure flag.
						// The Http prefix is tested before Https, and the first match wins. Only a
						// recognised prefix lets the server's newPort be used; otherwise the
						// suggestion falls back to HTTPS on port 443.
						if (loginResult.newAddress != null)
						{
							if (loginResult.newAddress.ToLower().StartsWith(Http))
							{
								m_bSuggestSecureConnection = false;
                                hasValidNewAddress = true;
							}
							else if (loginResult.newAddress.ToLower().StartsWith(Https))
							{
								m_bSuggestSecureConnection = true;
                                hasValidNewAddress = true;
                            }
                        }

                        if (hasValidNewAddress)
                        {
                            // Get port from new url. Note: Ignores port specified in new url! (Just keeps port)
                            m_iSuggestedPort = (int)loginResult.newPort;
                        }
                        else
                        {
                            // Failed to parse new address. Fall back to HTTPS on port 443.
							RallarexTrace.Trace("Address does not specify protocol. Expecting \"http://\" or \"https://\". Assuming https on port 443.");
							m_bSuggestSecureConnection = true;
							m_iSuggestedPort = 443;
						}

						// The suggestion above is stored whatever the login status, so
						// GetSuggestedPort reflects this answer even after a refused login.
						err = loginResult.status.code;
						
						// OPME and OXOnet servers seem to return PASSWORD_EXPIRED even though the password has not yet expired.
						if((err == RallarexErrorCode.AOC_SUCCESS) ||
						   (err == RallarexErrorCode.AOC_LOGIN_PASSWORD_EXPIRING))	// After SNAP251stab ("PasswordExpired" unreliable with OXO)
                        {
                            // A password reported as expiring still counts as a login. This
                            // session id is what GetGlobalProperties, ChangePassword and
                            // LogoutUser later send to the server.
                            m_strSessionId = loginResult.sessionId;
							
							// save these!
							m_strLoginName = strLoginName;
							// The stored password is the stripped one, the same text that was sent
							// to the server.
							m_strLoginPwd  = strPassword;
                            
                            // m_UserData is created on the first login and reused afterwards, so
                            // later logins overwrite its fields; LogoutUser sets it back to null.
                            if (m_UserData == null)
                                m_UserData = new CSUserData();

                            m_UserData.setStringPropertyByName( 
                                CSUserData.USER_LOGIN_NAME,
                                loginResult.userName);

                            m_UserData.setStringPropertyByName( 
                                CSUserData.USER_NAME, 
                                loginResult.name);

                            m_UserData.setStringPropertyByName(
                                CSUserData.USER_FIRST_NAME, 
                                loginResult.firstName);

                            m_UserData.setStringPropertyByName(
                                CSUserData.USER_MAIN_NUMBER, 
                                loginResult.lineNumber);

							RallarexTrace.Trace(1,       "Session and login infos");
                            // Only whether a session id exists is traced, never its value.
                            RallarexTrace.Trace(1,       "Session ID      : " + ((loginResult.sessionId != null && loginResult.sessionId.Length > 0) ? "<set>" : "<none>"));
                            RallarexTrace.Trace(1,       "Login           : " + loginResult.userName);
                            RallarexTrace.Trace(1,       "User Name       : " + loginResult.name);
                            RallarexTrace.Trace(1,       "User First Name : " + loginResult.firstName);
                        }
                        else
                        {
                            RallarexTrace.Trace(3, "Login Failed : " + loginResult.status.label);    
                            // A refused login is recorded in m_GLog as an authentication alert and
                            // in RallarexError with its label. The stored session id and
                            // credentials stay as they were.
                            m_GLog.Add(
                                GlobalConstants.JALTEVIO_ASSEMBLY,
                                GlobalConstants.AOC_SEVERITY_ALERT,
                                GlobalConstants.AOC_CAT_AUTH_ERR,
                                "Login Failed : " + loginResult.status.label
                                );
                            RallarexError.AddMessageWithError(loginResult.status.code, loginResult.status.label);
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "LoginUser: InitConnection failed");
                        // Verbosity goes back to Warning when no connection can be made, so it no
                        // longer stays silent after an earlier call with an empty login name.
                        RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Warning);	//(321)
                    }
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "Login Failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
                // Only a lost connection restores Warning verbosity; other exceptions leave
                // verbosity as it was.
                if (err == RallarexErrorCode.AOC_CONNECTION_LOST)	//==== RESTORE NETWORK TRACES ON CS SIDE =====
                    RallarexTrace.SetVerbosity(RallarexTrace.Verbosity.Warning);	//(321)
            }
            return err;
        }

        /// <summary>
        /// Returns the port and scheme cached by the last LoginUser without any server call. It
        /// always reports AOC_SUCCESS, even before any login.
        /// </summary>
        public int GetSuggestedPort(out int iSuggestedPort, out bool bSuggestSecureConnection)
        {
            int err = RallarexErrorCode.AOC_SUCCESS;

            iSuggestedPort = m_iSuggestedPort;
            bSuggestSecureConnection = m_bSuggestSecureConnection;

            return err;
        }

        /// <summary>
        /// Sends the old and new password for the current session to the phone service. A refusal
        /// is traced and stored with its label in RallarexError. The stored login password changes
        /// only on success.
        /// </summary>
        public int ChangePassword( 
            string strOldPassword,
            string strNewPassword)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("ChangePassword");

                err = InitConnection();
                if (err == RallarexErrorCode.AOC_SUCCESS)
                {
                    ChangePassword cPassword = m_phoneServiceFactory.CreateChangePassword();
                    char cChar;
                    // Both passwords are stripped of characters 0x00 through 0x20, the same way
                    // LoginUser strips the password it sends, so the new one is the one a later
                    // login sends.
                    for(int i=0x00;i<=0x20;i++)
                    {
                        cChar = System.Convert.ToChar(i);
                        strOldPassword = System.Text.RegularExpressions.Regex.Replace(strOldPassword, cChar.ToString(), "");
                        strNewPassword = System.Text.RegularExpressions.Regex.Replace(strNewPassword, cChar.ToString(), "");
                    }

                    // The session id is sent as stored and is not checked here, so with no session
                    // the server's answer decides the result.
                    cPassword.sessionId = m_strSessionId;
                    cPassword.oldPassword = strOldPassword;
                    cPassword.newPassword = strNewPassword;
                    RallarexTrace.Trace(1, "XmlPhoneService.changePassword");
                    PhoneServiceWrapper.RallarexStatus retStatus = m_xmlPhoneService.changePassword(cPassword);
                    err = retStatus.code;				
                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        RallarexTrace.Trace(1, "Change Password OK");
                        // ReLogin logs in again with the new password.
                        m_strLoginPwd = strNewPassword;
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "Change Password Failed : " + retStatus.label);
                        RallarexError.AddMessageWithError(retStatus.code, retStatus.label);
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "ChangePassword: InitConnection failed");
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "Change Password Failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// Ends the server session for m_strSessionId. Only a successful logout clears the session
        /// id and drops m_UserData. After a refusal or an exception both stay, so the same session
        /// can be logged out again.
        /// </summary>
        public int LogoutUser()
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            try
            {
                RallarexTrace.Trace("LogoutUser");

                err = InitConnection();
                if (err == RallarexErrorCode.AOC_SUCCESS)
                {
                    RallarexTrace.Trace(1, "XmlPhoneService.logout");
                    PhoneServiceWrapper.RallarexStatus retStatus = m_xmlPhoneService.logout(m_strSessionId);
                    err = retStatus.code;

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        RallarexTrace.Trace(1, "Logout OK");
                        m_strSessionId = "";
                        m_UserData = null;
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "Logout Failed : " + retStatus.label);
                        RallarexError.AddMessageWithError(retStatus.code, retStatus.label);
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "LogoutUser: InitConnection failed");
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "Logout Failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// Sets the login name locally without contacting the server: it updates m_strLoginName and
        /// the login-name entry of m_UserData, creating m_UserData if needed. A null or empty name
        /// returns AOC_LOGIN and changes nothing.
        /// </summary>
        public int SetSessionUser( 
            string strUserLoginName)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            try
            {
                RallarexTrace.Trace("SetSessionUser");
                if (strUserLoginName==null || strUserLoginName.Length==0)
                {
                    err = RallarexErrorCode.AOC_LOGIN;
                }
                else
                {
                    m_strLoginName = strUserLoginName;
                    
                    if (m_UserData == null)
                        m_UserData = new CSUserData();
                    m_UserData.setStringPropertyByName(CSUserData.USER_LOGIN_NAME, strUserLoginName);

                    err = RallarexErrorCode.AOC_SUCCESS;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            return err;
        }

        /// <summary>
        /// Adopts a session id without contacting the server. The id is stored even when null or
        /// empty, which clears the session. In that case AOC_NO_SESSION is returned, but the store
        /// has still happened.
        /// </summary>
        public int SetSessionId( 
            string strSessionId)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            try
            {
                RallarexTrace.Trace("SetSessionId");
                if (strSessionId == null || strSessionId.Length == 0)
                {
                    err = RallarexErrorCode.AOC_NO_SESSION;
                }
                else
                {
                    err = RallarexErrorCode.AOC_SUCCESS;
                }
                m_strSessionId = strSessionId;
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            return err;
        }

        /// <summary>
        /// Returns the stored id, or AOC_NO_SESSION with an empty out when none is set, as after
        /// SetSessionId with an empty id or after a successful LogoutUser.
        /// </summary>
        public int GetSessionId( 
            out string strSessionId)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            strSessionId = "";
            try
            {
                RallarexTrace.Trace("GetSessionId");
                if(m_strSessionId == null || m_strSessionId.Length == 0)
                {
                    err = RallarexErrorCode.AOC_NO_SESSION;
                }
                else
                {
                    strSessionId = m_strSessionId;
                    err = RallarexErrorCode.AOC_SUCCESS;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            return err;
        }

        /// <summary>
        /// Fetches the global properties with the user session id and converts them into the cache
        /// that the Read and Write methods work on. On a refused request m_GlobalData keeps its
        /// previous content. If nothing was ever fetched it stays null, and later reads return
        /// AOC_DATA_NOT_READ.
        /// </summary>
        public int GetGlobalProperties()
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            try
            {
                RallarexTrace.Trace("GetGlobalProperties");

                err = InitConnection();
                if (err == RallarexErrorCode.AOC_SUCCESS)
                {
                    RallarexTrace.Trace(1, "request  | XmlOxoService.getOXOGlobalProperties()");	//1 TRACELEVEL_SESSION
                    OXOGlobalPropertiesResult globalProperties =
                        m_xmlOxoService.getOXOGlobalProperties(m_strSessionId);

                    err = globalProperties.status.code;
                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        RallarexTrace.Trace("GetGlobalProperties OK");
                        RallarexTrace.Trace(1, "Received Global Data");	//1 TRACELEVEL_SESSION
                        printOxoGlobalProperties(globalProperties.oxoGlobalProperties);
                        // A new object is built on each successful fetch, so local writes that
                        // were not yet committed are discarded by a refetch.
                        m_GlobalData = new CSGlobalData();
                        CSTypeMapping.ConvertOxoGlobal_GlobalData(
                            globalProperties.oxoGlobalProperties,
                            m_GlobalData);
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "Cannot retrieved Global properties : " + globalProperties.status.label);
                        RallarexError.AddMessageWithError(globalProperties.status.code, globalProperties.status.label);
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "GetGlobalProperties: InitConnection failed");
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "GetGlobalProperties failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// Looks a property up in the cached global data and hands it out only when the current
        /// privilege level allows reading it; otherwise property stays null and
        /// AOC_IS_NOT_COMMUNICATED is returned. A failed lookup returns getPropertyByName's own
        /// code, and no server call is made.
        /// </summary>
        public int ReadGlobalProperty(
            string strPropertyName,
            out CSProperty property)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            property = null;

            try
            {
                RallarexTrace.Trace("ReadGlobalProperty " + strPropertyName);

                if (m_GlobalData != null)
                {
                    CSProperty unusedProperty;
                    err = m_GlobalData.getPropertyByName( 
                        strPropertyName,
                        out unusedProperty);

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        if (unusedProperty.IsReadable(GetCurrentPrivilageLevel()))
                        {
                            property = unusedProperty;
                            err = RallarexErrorCode.AOC_SUCCESS;
                        }
                        else
                        {
                            RallarexTrace.Trace(3, "The property is not communicated");
                            err = RallarexErrorCode.AOC_IS_NOT_COMMUNICATED;
                        }
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "The global propertes are not retrieved yet");
                    err = RallarexErrorCode.AOC_DATA_NOT_READ;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// Like ReadGlobalProperty, but only for string properties. The type is checked before the
        /// privilege, so a hidden integer property reports AOC_BAD_TYPE rather than
        /// AOC_IS_NOT_COMMUNICATED. iAvailable is the availability the property gives for the
        /// current privilege level.
        /// </summary>
        public int ReadGlobalPropertyString(
            string strPropertyName,
            out string strValue,
            out int iAvailable) 
        {
            int                        err = RallarexErrorCode.AOC_BAD_STATE;		//===== 6.3.1ter COVERITY BAD_STATE =====
            strValue           = string.Empty;
            iAvailable = 0;
            
            try
            {
                RallarexTrace.Trace("ReadGlobalPropertyString " + strPropertyName);

                if (m_GlobalData != null)
                {
                    CSProperty property;
                    err = m_GlobalData.getPropertyByName( 
                        strPropertyName,
                        out property);

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        CSPropertyString propertyString = property as CSPropertyString;
                        if (propertyString == null)
                        {
                            RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a string value");
                            err = RallarexErrorCode.AOC_BAD_TYPE;
                        }
                        else
                        {
                            // The level is read once and used for both the readability check and
                            // the availability value, so both see the same level.
                            int privilageLevel = GetCurrentPrivilageLevel();
                            if (propertyString.IsReadable(privilageLevel))
                            {
                                iAvailable = propertyString.AvailabilityForPrivilageLevel(privilageLevel);
                                strValue = propertyString.Value;
                                err = RallarexErrorCode.AOC_SUCCESS;
                            }
                            else
                            {
                                RallarexTrace.Trace(3, "The property is not readable");
                                err = RallarexErrorCode.AOC_IS_NOT_COMMUNICATED;
                            }
                        }
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "The global properties have not been retrieved yet");
                    err = RallarexErrorCode.AOC_DATA_NOT_READ;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Integer counterpart of ReadGlobalPropertyString. It accepts only CSPropertyLong entries
        /// and returns their Value as an int, checking type first and then privilege.
        /// </summary>
        public int ReadGlobalPropertyInt(string strPropertyName, out int iValue, out int iAvailable) 
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            iValue = 0;
            iAvailable = 0;
            
            try
            {
                RallarexTrace.Trace("ReadGlobalPropertyInt " + strPropertyName);

                if (m_GlobalData != null)
                {
                    CSProperty property;
                    err = m_GlobalData.getPropertyByName( 
                        strPropertyName,
                        out property);

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        CSPropertyLong propertyLong = property as CSPropertyLong;
                        if (propertyLong == null)
                        {
                            RallarexTrace.Trace(3, "The property " + strPropertyName + " is not an integer value");
                            err = RallarexErrorCode.AOC_BAD_TYPE;
                        }
                        else
                        {
                            int privilageLevel = GetCurrentPrivilageLevel();
                            if (propertyLong.IsReadable(privilageLevel))
                            {
                                iAvailable = propertyLong.AvailabilityForPrivilageLevel(privilageLevel);
                                iValue = propertyLong.Value;
                                err = RallarexErrorCode.AOC_SUCCESS;
                            }
                            else
                            {
                                RallarexTrace.Trace(3, "The property is not readable");
                                err = RallarexErrorCode.AOC_IS_NOT_COMMUNICATED;
                            }
                        }
                    }
                }
                else
                {
                    RallarexTrace.Trace(3, "The global properties have not been retrieved yet");
                    err = RallarexErrorCode.AOC_DATA_NOT_READ;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Replaces a property in the local cache only; nothing reaches the server until
        /// CommitGlobalProperties. Writability is judged on the property already cached, not on the
        /// one passed in. A readable but not writable property gives AOC_READ_ONLY, and one that is
        /// neither gives AOC_IS_NOT_COMMUNICATED.
        /// </summary>
        public int WriteGlobalProperty(
            string strPropertyName,
            CSProperty property)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("WriteGlobalProperty " + strPropertyName);

                if (m_GlobalData != null)
                {
                    CSProperty oldProperty;
                    err = m_GlobalData.getPropertyByName( 
                        strPropertyName,
                        out oldProperty);

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        int privilageLevel = GetCurrentPrivilageLevel();
                        if (oldProperty.IsWritable(privilageLevel))
                        {
                            // The result is setPropertyByName's own code.
                            err = m_GlobalData.setPropertyByName( 
                                    strPropertyName,
                                    property);
                        }
                        else if (oldProperty.IsReadable(privilageLevel))
                        {
                            RallarexTrace.Trace(3, "The property is read only");
                            err = RallarexErrorCode.AOC_READ_ONLY;
                        }
                        else
                        {
                            RallarexTrace.Trace(3, "The property is not communicated");
                            err = RallarexErrorCode.AOC_IS_NOT_COMMUNICATED;
                        }
                    }
                }
                else
                {
                    err = RallarexErrorCode.AOC_DATA_NOT_READ;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }
            
            return err;
        }

        /// <summary>
        /// After the same type and privilege checks as the readers, sets a new integer value on the
        /// object that getPropertyByName returned; no setPropertyByName call follows. On the
        /// writable path err keeps the lookup's AOC_SUCCESS, since setting Value returns no code.
        /// Only local data changes.
        /// </summary>
        public int WriteGlobalPropertyInt(
            string	strPropertyName,
            int	iValue)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("WriteGlobalPropertyInt " + strPropertyName + ", " + iValue);

                if (m_GlobalData != null)
                {
                    CSProperty oldProperty;
                    err = m_GlobalData.getPropertyByName( 
                        strPropertyName,
                        out oldProperty);

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        CSPropertyLong newProperty = oldProperty as CSPropertyLong;
                        if (newProperty == null)
                        {
                            RallarexTrace.Trace(3, "The property " + strPropertyName + " is not an integer value");
                            err = RallarexErrorCode.AOC_BAD_TYPE;
                        }
                        else
                        {
                            int privilageLevel = GetCurrentPrivilageLevel();
                            if (oldProperty.IsWritable(privilageLevel))
                            {
                                newProperty.Value = iValue;
                            }
                            else if (oldProperty.IsReadable(privilageLevel))
                            {
                                RallarexTrace.Trace(3, "The property is read only");
                                err = RallarexErrorCode.AOC_READ_ONLY;
                            }
                            else
                            {
                                RallarexTrace.Trace(3, "The property is not communicated");
                                err = RallarexErrorCode.AOC_IS_NOT_COMMUNICATED;
                            }
                        }
                    }
                }
                else
                {
                    err = RallarexErrorCode.AOC_DATA_NOT_READ;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// String counterpart of WriteGlobalPropertyInt, with the same checks and codes. The new
        /// value is traced in full before any check runs.
        /// </summary>
        public int WriteGlobalPropertyString(
            string	strPropertyName,
            string	strValue)
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("WriteGlobalPropertyString " + strPropertyName + ", " + strValue);

                if (m_GlobalData != null)
                {
                    CSProperty oldProperty;
                    err = m_GlobalData.getPropertyByName( 
                        strPropertyName,
                        out oldProperty);

                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        CSPropertyString newProperty = oldProperty as CSPropertyString;
                        if (newProperty == null)
                        {
                            RallarexTrace.Trace(3, "The property " + strPropertyName + " is not a string value");
                            err = RallarexErrorCode.AOC_BAD_TYPE;
                        }
                        else
                        {
                            int privilageLevel = GetCurrentPrivilageLevel();
                            if (oldProperty.IsWritable(privilageLevel))
                            {
                                newProperty.Value = strValue;
                            }
                            else if (oldProperty.IsReadable(privilageLevel))
                            {
                                RallarexTrace.Trace(3, "The property is read only");
                                err = RallarexErrorCode.AOC_READ_ONLY;
                            }
                            else
                            {
                                RallarexTrace.Trace(3, "The property is not communicated");
                                err = RallarexErrorCode.AOC_IS_NOT_COMMUNICATED;
                            }
                        }
                    }
                }
                else
                {
                    err = RallarexErrorCode.AOC_DATA_NOT_READ;
                }
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Sends the local global data to the server with the admin session, not the user session
        /// used by GetGlobalProperties. m_strAdminSessionId is checked first (AOC_NO_SESSION), then
        /// m_strAdminLoginName (AOC_LOGIN); both must be non-empty. A null value throws on Length,
        /// and the catch turns that into a code.
        /// </summary>
        public int CommitGlobalProperties()
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("CommitGlobalProperties");

                if (m_strAdminSessionId.Length == 0)
                {
                    err = RallarexErrorCode.AOC_NO_SESSION;
                }
                else if ( m_strAdminLoginName.Length == 0 )
                {
                    err = RallarexErrorCode.AOC_LOGIN;
                }
                else
                {
                    err = InitConnection();
                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        OXOGlobalProperties globalProperties = m_oxoServiceFactory.CreateOXOGlobalProperties();
                        // The conversion fills a factory-created OXOGlobalProperties from
                        // m_GlobalData. Nothing is sent unless it returns AOC_SUCCESS and leaves a
                        // non-null object.
                        err = CSTypeMapping.ConvertGlobalData_OxoGlobal(m_GlobalData, ref globalProperties);
                        if (err == RallarexErrorCode.AOC_SUCCESS && globalProperties != null)
                        {	//===== 6.3.1ter COVERITY REVERSE_NULL =====
                            OXOGlobalPropertiesInvoke invoke = m_oxoServiceFactory.CreateOXOGlobalPropertiesInvoke();
                            invoke.oxoGlobalProperties = globalProperties;
                            invoke.sessionId = m_strAdminSessionId;
                            RallarexTrace.Trace("----------------- Sent Global Data -----------------");
                            // The outgoing data is dumped to the trace between separator lines
                            // before the call, so the trace shows what was sent.
                            CSTypeMapping.DumpGlobalProperties(globalProperties);
                            RallarexTrace.Trace("----------------------------------------------------");

                            RallarexTrace.Trace(1, "request  | XmlOxoService.setOXOGlobalProperties()");	//1 TRACELEVEL_SESSION
                            GallaRen.OxoServiceWrapper.RallarexStatus retStatus = m_xmlOxoService.setOXOGlobalProperties(invoke);
                            // The server's status code is the result; a refusal also stores its
                            // label with the code in RallarexError.
                            err = retStatus.code;
                            if (err == RallarexErrorCode.AOC_SUCCESS)
                            {
                                RallarexTrace.Trace(3, "setOXOGlobaleProperties OK");
                            }
                            else
                            {
                                RallarexTrace.Trace(1, "setOXOGlobaleProperties Failed : " + retStatus.label);
                                RallarexError.AddMessageWithError(retStatus.code, retStatus.label);
                            }
                        }
                        else
                        {
                            RallarexTrace.Trace(3, "Cannot convert GlobalData to OXOGlobalProperties");
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "CommitGlobalProperties: InitConnection failed");
                    }
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "CommitGlobalProperties failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
            }

            return err;
        }

        /// <summary>
        /// Loads the user list through the app service and fills m_vUsers with one CSUser per
        /// entry, holding its main number, name and first name. num is the server's total. On any
        /// failure num stays 0.
        /// </summary>
        public int GetUsers(
            out int num)	
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            num = 0;
            
            try
            {
                
                err = InitConnection();
                if (err == RallarexErrorCode.AOC_SUCCESS)
                {
                    // ---- New stuff, added for OPS 6.2.0 SP9 / API 6.8 ----
                    RallarexTrace.Trace(1,"XmlAppService.getUsersApp");
                    GetUsersAppResult xmlUserAppResult = m_xmlAppService.getUsersApp(FromApp);
// ---- /New stuff ----
                    // OPS 6.2.0 SP9 / API 6.8: Replaced getUsers() with getUsersApp().
                    err = xmlUserAppResult.status.code;
                    if (err == RallarexErrorCode.AOC_SUCCESS)
                    {
                        // num starts at 0, so adding the total makes it equal the total: for 3
                        // users num is 3, and ReadUserAt then accepts indexes 0 to 2.
                        num += xmlUserAppResult.total;
                        RallarexTrace.Trace("Num of Users : " + num);
                        // The list is cleared only after a successful answer, so a failed refresh
                        // keeps the users from the previous successful call.
                        m_vUsers.Clear();

                        // Entries are copied in server order, so a user's position in m_vUsers is
                        // the index ReadUserAt expects.
                        for(int i=0; i<xmlUserAppResult.total; i++)
                        {
                            CSUser user    = new CSUser();
                            user.EDN       = xmlUserAppResult.users[i].mainNumber;
                            user.LastName  = xmlUserAppResult.users[i].name;
                            user.FirstName = xmlUserAppResult.users[i].firstName;

                            RallarexTrace.Trace("UsersItem : " + user.EDN + ", " + user.LastName + ", " + user.FirstName + ", :EDN and User name");
                            m_vUsers.Add(user);										
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(3, "Cannot Retrieved Users : " + xmlUserAppResult.status.label);
                        RallarexError.AddMessageWithError(xmlUserAppResult.status.code, xmlUserAppResult.status.label);
                    }
					
                }
                else
                {
                    RallarexTrace.Trace(3, "GetUsers: InitConnection failed");
                }
            }
            catch (Exception exc)
            {
                RallarexTrace.Trace(3, "GetUsers failed : " + exc.ToString());
                err = GallaRen.RallarexError.ManageException(exc);
            }
			
            return err;
        }

        /// <summary>
        /// Returns the cached user at index from the last successful GetUsers, with no server call.
        /// An index below 0, or at or beyond the count, gives AOC_CANT_ACCESS_INDEX and a null
        /// user.
        /// </summary>
        public int ReadUserAt(
            int index,
            out CSUser user)	
        {
            int err = RallarexErrorCode.AOC_BAD_STATE;	//===== 6.3.1ter COVERITY BAD_STATE =====
            
            try
            {
                RallarexTrace.Trace("ReadUserAt index : " + index);
                if (index < m_vUsers.Count && index >= 0)
                {
                    err = RallarexErrorCode.AOC_SUCCESS;
                    user = (CSUser)m_vUsers[index];
                }
                else
                {
                    err = RallarexErrorCode.AOC_CANT_ACCESS_INDEX;
                    RallarexTrace.Trace(3, "Index of User out of range : " + index);
                    user = null;	//==== 6.3.1ter COVERITY BAD_OUTPARAM =====
                }			
            }
            catch (Exception exc)
            {
                err = GallaRen.RallarexError.ManageException(exc);
                user = null;	//==== 6.3.1ter COVERITY BAD_OUTPARAM =====
            }

            return err;
        }
    }
}
