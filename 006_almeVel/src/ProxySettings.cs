/*
 * Builds the WebProxy that httpTransfer attaches to each download request. The constructor reads
 * proxy flags, address and port from the library's assembly settings and picks one of three
 * setups. SetProxyParameters can later replace the proxy with an explicit host, port and optional
 * credentials, and then raises ProxyChange. Errors in either path are logged and reported as false
 * rather than thrown, so Proxy can be read at any time and may be null.
 */
using System;
using System.Net;
using System.Runtime.CompilerServices;
using TorviRen;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace almeVel
{
    public class ProxySettings
    {
        /// <summary>
        /// Initialise's result is dropped, so an exception while reading shows only as a null Proxy
        /// and a log entry. A missing config file instead gives the no-proxy case, since every key
        /// reads as empty.
        /// </summary>
        public ProxySettings()
        {
            this.m_strProxyAddress = String.Empty;
            this.m_strProxyLogin = String.Empty;
            this.m_strProxyPassword = String.Empty;
            this.Initialise();
        }

        public WebProxy Proxy
        {
            get
            {
                return this.m_Proxy;
            }
        }

        private bool Initialise()
        {
            bool result;
            checked
            {
                try
                {
                    AssemblySettings assemblySettings = new AssemblySettings();
                    Log_const.MyGLog.Add(Assembly.torviRen, Severity.svrLow, Category.catApplication, "Reading config file");
                    // Flags are true only for the exact, case-sensitive text "true"; "True", "1"
                    // or a missing key all read as false.
                    bool useDefaultProxy = assemblySettings["usedefaultproxy"].Equals("true");
                    bool bypassLocal = assemblySettings["bypasslocal"].Equals("true");
                    bool useCustomizedProxy = assemblySettings["usecustomizedproxy"].Equals("true");
                    string proxyAddress = assemblySettings["proxyaddress"];
                    int proxyPort = 0;
                    // An empty port keeps 0. Non-numeric text makes Convert.ToInt32 throw, which
                    // skips every assignment below and leaves Proxy null.
                    if (assemblySettings["proxyport"].Length != 0)
                    {
                        proxyPort = Convert.ToInt32(assemblySettings["proxyport"]);
                    }
                    Log_const.MyGLog.AddSeparator(Assembly.torviRen, Severity.svrLow, Category.catApplication, "ProxySettings.Initialise");
                    Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "", "Use Default Proxy", useDefaultProxy.ToString());
                    Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "", "ByPass Local Addr", bypassLocal.ToString());
                    Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "", "Customized Proxy", useCustomizedProxy.ToString());
                    Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "", "Proxy Address", proxyAddress.ToString());
                    Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "", "Proxy Port", proxyPort.ToString());
                    Log_const.MyGLog.AddSeparatorEnd(Assembly.torviRen, Severity.svrLow, Category.catApplication);
                    // usedefaultproxy wins over usecustomizedproxy when both are set; the default
                    // proxy's address is copied and bypasslocal is applied to it.
                    if (useDefaultProxy)
                    {
                        this.m_Proxy = new WebProxy(WebProxy.GetDefaultProxy().Address, bypassLocal);
                    }
                    else if (useCustomizedProxy)
                    {
                        // With usecustomizedproxy set but an empty address, no branch assigns, so
                        // Proxy stays null even though true is returned.
                        if (proxyAddress.Length != 0)
                        {
                            if (proxyPort > 0)
                            {
                                string proxyUri = "http://" + proxyAddress + ":" + proxyPort.ToString() + "/";
                                this.m_Proxy = new WebProxy(proxyUri, bypassLocal);
                            }
                            else
                            {
                                this.m_Proxy = new WebProxy(proxyAddress, bypassLocal);
                            }
                        }
                    }
                    else
                    {
                        // With neither flag set, this is a WebProxy with no address, so requests
                        // go direct.
                        this.m_Proxy = new WebProxy();
                    }
                    result = true;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Exception error = ex;
                    result = false;
                    Log_const.MyGLog.Add(Assembly.torviRen, Severity.svrHigh, Category.catTechnical, "Exception thown initialising proxy configuration:");
                    Log_const.MyGLog.Add(Assembly.torviRen, Severity.svrHigh, Category.catTechnical, error.Message);
                    ProjectData.ClearProjectError();
                }
                return result;
            }
        }

        /// <summary>
        /// Raised only by SetProxyParameters, and only when it built a new proxy.
        /// </summary>
        public event EventHandler ProxyChange
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.ProxyChangeEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.ProxyChangeEvent -= value;
            }
        }

        /// <summary>
        /// Returns false with nothing changed for an empty address. A null address throws inside
        /// the try and also returns false.
        /// </summary>
        public bool SetProxyParameters(string strIPAddress, int iPort, string strLogin, string strPassword)
        {
            bool result = false;
            try
            {
                Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "strIPAddress", "ip address", strIPAddress);
                Log_const.MyGLog.AddParameter(Assembly.torviRen, Severity.svrLow, Category.catApplication, Context.cntxFunctionArgumentIn, "iPort", "port", iPort.ToString());
                if (strIPAddress.Length == 0)
                {
                    Log_const.MyGLog.Add(Assembly.torviRen, Severity.svrHigh, Category.catApplication, "The proxy name is not valid !");
                    result = false;
                    return result;
                }
                this.m_strProxyAddress = strIPAddress;
                this.m_iProxyPort = iPort;
                this.m_strProxyLogin = strLogin;
                this.m_strProxyPassword = strPassword;
                // A port of 0 stores the values and returns true, but keeps the old proxy and
                // raises no event.
                if (this.m_strProxyAddress.Length != 0 && this.m_iProxyPort != 0)
                {
                    // This overload builds the URI from host and port. Credentials are attached
                    // only when a login is given, with the password taken as it is.
                    this.m_Proxy = new WebProxy(this.m_strProxyAddress, this.m_iProxyPort);
                    if (this.m_strProxyLogin.Length != 0)
                    {
                        this.m_Proxy.Credentials = new NetworkCredential(this.m_strProxyLogin, this.m_strProxyPassword);
                    }
                    // Copying the delegate first keeps a handler removed on another thread from
                    // turning it null between the check and the call.
                    EventHandler proxyChangeEvent = this.ProxyChangeEvent;
                    if (proxyChangeEvent != null)
                    {
                        proxyChangeEvent(this, new EventArgs());
                    }
                }
                result = true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception error = ex;
                result = false;
                Log_const.MyGLog.Add(Assembly.torviRen, Severity.svrHigh, Category.catTechnical, "Exception thown setting proxy configuration:");
                Log_const.MyGLog.Add(Assembly.torviRen, Severity.svrHigh, Category.catTechnical, error.Message);
                ProjectData.ClearProjectError();

            }
            return result;
        }

        private WebProxy m_Proxy;

        private string m_strProxyAddress;

        private int m_iProxyPort;

        private string m_strProxyLogin;

        private string m_strProxyPassword;

        private EventHandler ProxyChangeEvent;
    }
}
