/*
 * Carries site-wide settings, user profiles, user states, system time and phone books between the
 * caller's CS objects and a network of nodes, reached through web-service proxies. Each operation
 * first decides whether the target node is the local one (m_NetworkGlobalData.localNodeId) or a
 * remote node listed in m_nodeAccess. Local calls go through InitConnection and m_xmlOxoService,
 * using the stored user or admin session ids. Remote writes go through InitRemoteConnection and
 * LoginAdminRemote, with LogoutAdminRemote in a finally block, and phone-book calls are wrapped in
 * LoginMgtSrv and LogoutMgtSrv. Each public method returns an int status code and turns any
 * exception into a code with RallarexError.ManageException.
 */
using System;
using GallaRen;
using GallaRen.OxoServiceWrapper;
using TorviRen;
using JalteVio.MgtSrvService;
using Microsoft.Win32;

namespace JalteVio
{
    /// <summary>
    /// Implementation of aocCentralServices that maps the methods onto the oxoService web service
    /// </summary>
    public partial class CaocCSMapper : IaocCentralServices, IDisposable, IQueryPrivilageLevel
    {
        /// <summary>
        /// Pushes one NetworkGlobalProperties object, built once from m_NetworkGlobalData, to every
        /// node in its node list. A failure on the local node ends the loop with that code. A
        /// failure on a remote node is only traced and never changes the returned code.
        /// CommitNetworkGlobalProperties calls this only as its last step, after the per-node
        /// profiles have been written.
        /// </summary>
        private int SetNetworkGlobalProperties()
        {
            // Stays OBJECT_NULL only if an exception path is not taken and nothing below assigns
            // it; every reached step overwrites it.
            int nRetCode = CSErrors.OBJECT_NULL;

            try
            {
                NetworkGlobalProperties networkGlobalProperties;
                // The conversion runs once, and the same properties object is sent to every node.
                // A nonzero result skips the whole loop and is returned as is.
                nRetCode = CSTypeMapping.ConvertNetworkGlobalData_ToOxoService(m_NetworkGlobalData, out networkGlobalProperties, m_oxoServiceFactory);
                if (nRetCode == 0)
                {
                    CSGlobalData[] nodes = null;
                    // With an empty node list the loop does nothing, and the method returns the 0
                    // from getNodes.
                    nRetCode = m_NetworkGlobalData.getNodes(out nodes);

                    if (nRetCode == 0)
                    {
                        foreach (CSGlobalData node in nodes)
                        {
                            // Nodes whose id cannot be derived are skipped without changing
                            // nRetCode.
                            NodeId nodeId = NodeId.FromCSGlobalData(node);
                            if (nodeId != null)
                            {
                                // specify the siteType using constants defined in alarmTypes.h
                                FixSiteTypes(networkGlobalProperties, nodeId);

                                // Only the local node is written with the stored admin session id.
                                // Every other node needs its own connection and admin session from
                                // m_nodeAccess.
                                if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                                {
                                    // InitConnection is called for each local match, before
                                    // m_xmlOxoService is used, so the proxy is ready even if
                                    // earlier code did not set it up.
                                    nRetCode = InitConnection();
                                    if (nRetCode == 0)
                                    {
                                        SetNetworkGlobalPropertiesInvoke setNetworkGlobalPropertiesInvoke = m_oxoServiceFactory.CreateSetNetworkGlobalPropertiesInvoke();

                                        setNetworkGlobalPropertiesInvoke.networkGlobalProperties = networkGlobalProperties;
                                        // m_strAdminSessionId is sent as is. If it is empty, the
                                        // service's status code reports that failure through
                                        // nRetCode.
                                        setNetworkGlobalPropertiesInvoke.sessionId = m_strAdminSessionId;

                                        RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.setNetworkGlobalProperties");

                                        SetNetworkGlobalPropertiesResult setNetworkGlobalPropertiesResult = m_xmlOxoService.setNetworkGlobalProperties(setNetworkGlobalPropertiesInvoke);

                                        // The local write's status becomes the method's result, so
                                        // a nonzero code here stops the loop at the break check
                                        // below.
                                        nRetCode = setNetworkGlobalPropertiesResult.status.code;
                                    }
                                    else
                                    {
                                        RallarexTrace.Trace(RallarexTrace.WARNING, "SetNetworkGlobalProperties: InitConnection failed");
                                    }
                                }
                                else
                                {
                                    // Remote nodes with no entry in m_nodeAccess are passed over
                                    // silently; no code and no trace records them.
                                    if (m_nodeAccess.ContainsKey(nodeId))
                                    {
                                        NodeAccess nodeAccess = m_nodeAccess[nodeId];
                                        // The remote result goes into the separate nRet, so remote
                                        // failures are kept out of nRetCode and cannot stop the
                                        // loop.
                                        int nRet = InitRemoteConnection(nodeAccess);
                                        if (nRet == 0)
                                        {
                                            bool loggedInWithAdmin = false;
                                            // An existing remote admin session is reused. A new
                                            // login happens only when strAdminSessionId is empty,
                                            // and only that login is undone afterwards.
                                            if (nodeAccess.strAdminSessionId.Length == 0)
                                            {
                                                nRet = LoginAdminRemote(nodeAccess);
                                                // This is set even if the login fails. The finally
                                                // block below is only reached when nRet is 0, so a
                                                // logout is never issued for a failed login.
                                                loggedInWithAdmin = true;
                                            }

                                            if (nRet == 0)
                                            {
                                                try
                                                {
                                                    SetNetworkGlobalPropertiesInvoke setNetworkGlobalPropertiesInvoke = nodeAccess.oxoServiceFactory.CreateSetNetworkGlobalPropertiesInvoke();

                                                    setNetworkGlobalPropertiesInvoke.networkGlobalProperties = networkGlobalProperties;
                                                    setNetworkGlobalPropertiesInvoke.sessionId = nodeAccess.strAdminSessionId;

                                                    RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.setNetworkGlobalProperties");

                                                    SetNetworkGlobalPropertiesResult setNetworkGlobalPropertiesResult = nodeAccess.xmlOxoService.setNetworkGlobalProperties(setNetworkGlobalPropertiesInvoke);
                                                    // A rejected remote write is traced and the loop
                                                    // moves on to the next node.
                                                    if (setNetworkGlobalPropertiesResult.status.code != CSErrors.OK)
                                                    {
                                                        RallarexTrace.Trace(RallarexTrace.WARNING, "Failed to write network global properties to node '" + nodeId.ToString() + "'");
                                                    }
                                                }
                                                finally
                                                {
                                                    // The session is closed only when this method opened
                                                    // it, so a session held from elsewhere survives the
                                                    // call.
                                                    if (loggedInWithAdmin)
                                                    {
                                                        LogoutAdminRemote(nodeAccess);
                                                    }
                                                }
                                            }
                                            else
                                            {
                                                RallarexTrace.Trace(RallarexTrace.WARNING, "Admin login failed for node: '" + nodeId.ToString() + "'");
                                            }
                                        }
                                        else
                                        {
                                            RallarexTrace.Trace(RallarexTrace.WARNING, "Remote Connection initialisation failed for node: '" + nodeId.ToString() + "'");
                                        }
                                    }
                                }

                                // Only the local node's path can make nRetCode nonzero inside the
                                // loop. With a node list such as [remote A, local L, remote B], a
                                // failure on L stops the loop before B is reached.
                                if (nRetCode != 0)
                                {
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "SetNetworkGlobalProperties failed : " + ex.ToString());
                // Exceptions from conversion, proxies or tracing are turned into a status code
                // here, so callers only ever see an int.
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        #region IaocCentralServices Members

        /// <summary>
        /// To be called after the calling application has setup the node list in the CSNetworkGlobalData object.
        /// This method will setup the system using this node list and write the properties in the network global
        /// properties object to all nodes in the network
        /// </summary>
        /// <returns>CSErrors.OK if no errors, else see constants defined in CSErrors.h</returns>
        public int CommitNetworkGlobalProperties()
        {
            // Commits the node list the caller has built: each node marked by NODE_INFO gets its
            // profile written, either as the HQ node or as a remote node, and then the network
            // global properties are written to all nodes. It needs a working local connection and
            // a stored admin login name, and it returns the first failing step's code as the loop
            // leaves it.
            int nRetCode = CSErrors.OBJECT_NULL;

            try
            {
                RallarexTrace.Trace("CommitNetworkGlobalProperties");
                // The local connection is made before anything else, because both
                // SetLocalNodeProfile and SetNetworkGlobalProperties depend on it. On failure,
                // only a warning is traced and the InitConnection code is returned.
                nRetCode = InitConnection();
                if (nRetCode == 0)
                {
                    if (m_strAdminSessionId.Length == 0)
                    {
                        nRetCode = CSErrors.SESSION_NOT_FOUND;
                    }

                    // make sure the admin user is the one from the current session
                    if (m_strAdminLoginName.Length == 0)
                    {
                        nRetCode = CSErrors.NETWORK_NOT_INITIALIZED;
                    }
                    else
                    {
                        CSGlobalData[] nodes = null;
                        // Nodes are taken from the same m_NetworkGlobalData object that
                        // SetNetworkGlobalProperties reads again later, so both passes see the
                        // same list.
                        nRetCode = m_NetworkGlobalData.getNodes(out nodes);

                        if (nRetCode == 0)
                        {
                            foreach (CSGlobalData node in nodes)
                            {
                                NodeId nodeId = NodeId.FromCSGlobalData(node);
                                if (nodeId == null)
                                {
                                    RallarexTrace.Trace("Couldn't get id from node");
                                    nRetCode = CSErrors.OBJECT_NULL;
                                }

                                int siteType;
                                int flags;
                                // The site type has to be readable at the caller's current
                                // privilege level. CSProperty.IsReadable compares the property's
                                // flags with that level.
                                nRetCode = node.getIntPropertyByName(CSGlobalData.SITE_TYPE,out siteType, out flags);
                                if (nRetCode != CSErrors.OK || !CSProperty.IsReadable(flags, GetCurrentPrivilageLevel()))
                                {
                                    RallarexTrace.Trace("Couldn't get siteType from node");
                                    nRetCode = CSErrors.OBJECT_NULL;
                                }

                                // check if the node info flag is set - if not we simply won't update the node as
                                // it doesn't exist as far as we are concerned
                                int nodeInfo;
                                nRetCode = node.getIntPropertyByName(CSGlobalData.NODE_INFO,out nodeInfo, out flags);
                                if (nRetCode != CSErrors.OK || !CSProperty.IsReadable(flags, GetCurrentPrivilageLevel()))
                                {
                                    RallarexTrace.Trace("Couldn't get nodeInfo from node");
                                    nRetCode = CSErrors.OBJECT_NULL;
                                }

                                // A node with a NODE_INFO value of 0 gets no profile write at all,
                                // but it still takes part in the final SetNetworkGlobalProperties
                                // pass.
                                if (nodeInfo != 0)
                                {
                                    OXOGlobalProperties oxoGlobalProperties = m_oxoServiceFactory.CreateOXOGlobalProperties();

                                    // A fresh OXOGlobalProperties is created for each node and
                                    // filled from that node's CSGlobalData. A conversion failure
                                    // ends the loop with its code, so the global properties are
                                    // not written.
                                    nRetCode = CSTypeMapping.ConvertNetworkNode_OxoGlobal(node, oxoGlobalProperties);
                                    if (nRetCode != CSErrors.OK)
                                    {
                                        break;
                                    }

                                    // The HQ test is a bit test. Any siteType value that has every
                                    // bit of CSNetworkGlobalData.HQ set counts as HQ, whatever
                                    // other bits it carries, and its profile is written through
                                    // the local path. All other nodes go through the remote path
                                    // keyed by nodeId.
                                    if ((siteType & CSNetworkGlobalData.HQ) == CSNetworkGlobalData.HQ)
                                    {
                                        nRetCode = SetLocalNodeProfile(node, ref oxoGlobalProperties);
                                    }
                                    else
                                    {
                                        nRetCode = SetRemoteNodeProfile(node, nodeId, ref oxoGlobalProperties);
                                    }
                                }
                            }

                            // The network-wide write happens only when the loop finished with
                            // CSErrors.OK in nRetCode, that is, with the value left by the last
                            // node's steps.
                            if (nRetCode == CSErrors.OK)
                            {
                                nRetCode = SetNetworkGlobalProperties();
                            }
                        }
                    }
                }
                else
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "CommitNetworkGlobalProperties: InitConnection failed");
                }
            }
            catch (Exception ex)
            {
                // Exceptions from any node abort the remaining nodes and come back as a mapped
                // error code.
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Method to retrieve a CSUserProfile object from the server 
        /// </summary>
        /// <param name="shortUser">The short user object that contains the loginName of the user whose profile is being 
        /// requested</param>
        /// <param name="userProfile">The returned user profile object</param>
        /// <returns>CSErrors.OK if successful, else see constant values defined in CSErrors.h</returns>
        public int GetUserProfile(CSShortUser shortUser, out CSUserProfile userProfile)
        {
            // Returned unchanged only if no later step assigns a code.
            int nRetCode = CSErrors.OBJECT_NULL;

            userProfile = null;

            try
            {
                // The node that holds the user is taken from the short user object. Without it,
                // there is no way to pick the local or a remote path, so the method returns
                // OBJECT_NULL at once.
                NodeId nodeId = NodeId.FromCSShortUser(shortUser);
                if (nodeId == null)
                {
                    nRetCode = CSErrors.OBJECT_NULL;
                    RallarexTrace.Trace("Could not get node id from short user");
                    return nRetCode;
                }

                string loginName;
                int nFlags;
                // The login name is read under the literal key "User_loginName". A failed read
                // returns the read's own code.
                nRetCode = shortUser.ReadPropertyString("User_loginName", out loginName, out nFlags);

                if (!(nRetCode == 0))
                {
                    return nRetCode;
                }
                // If the login name is not readable at the current privilege level, the method
                // returns the read's code, which is 0 at this point, and leaves userProfile null.
                // Callers must check userProfile as well as the return code.
                if (!CSProperty.IsReadable(nFlags, GetCurrentPrivilageLevel()))
                {
                    return nRetCode;
                }
                // This hands off to the overload that does the actual local or remote fetch.
                nRetCode = GetUserProfile(loginName, nodeId, out userProfile);
            }
            catch (Exception ex)
            {
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Method to retrieve a CSUserProfile object from the server 
        /// </summary>
        /// <param name="userLoginName">The login name of the user to retrieve the object for</param>
        /// <param name="nodeId">The ID of the OXO/OXE that holds the user's details </param>
        /// <param name="userProfile">The returned user profile object</param>
        /// <returns>CSErrors.OK if successful, else see constant values defined in CSErrors.h</returns>
        public int GetUserProfile(string userLoginName, NodeId nodeId, out CSUserProfile userProfile)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            userProfile = null;
            
            try
            {
                OXOuserProfileResult oxoUserProfileResult = null;         
                // A profile from the local node is marked read-write. Profiles fetched from remote
                // nodes are marked read-only through the third CSUserProfile constructor argument.
                bool readWrite = nodeId.Equals(m_NetworkGlobalData.localNodeId);
                
                if (readWrite)
                {
                    // Local reads need the current user's session id. Without it,
                    // SESSION_NOT_FOUND is returned and no service call is made.
                    if (m_strSessionId.Length == 0)
                    {
                        nRetCode = CSErrors.SESSION_NOT_FOUND;
                    }
                    else
                    {
                        nRetCode = InitConnection();
                        if (nRetCode == 0)
                        {
                            getOXOuserProfileInvoke getOXOuserProfile = m_oxoServiceFactory.CreategetOXOuserProfileInvoke();
                            getOXOuserProfile.loginName = userLoginName;
                            // The plain user session, not the admin session, is used for local
                            // reads.
                            getOXOuserProfile.sessionId = m_strSessionId;

                            RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.getOXOUserProfile");

                            oxoUserProfileResult = m_xmlOxoService.getOXOUserProfile(getOXOuserProfile);
                        }
                        else
                        {
                            RallarexTrace.Trace(RallarexTrace.WARNING, "GetUserProfile: InitConnection failed");
                        }
                    }
                }
                else
                {
                    // A remote node must already be registered in m_nodeAccess. An unknown node
                    // gives OBJECT_NULL.
                    if (m_nodeAccess.ContainsKey(nodeId))
                    {
                        NodeAccess nodeAccess = m_nodeAccess[nodeId];

                        nRetCode = InitRemoteConnection(nodeAccess);
                        if (nRetCode == 0)
                        {
                            OXOUserFromAppInvoke oxoUserFromApp = nodeAccess.oxoServiceFactory.CreateOXOUserFromAppInvoke();

                            oxoUserFromApp.loginName = userLoginName;
                            // Remote reads identify the caller by the FromApp value instead of a
                            // session id, so no remote login or logout is needed here.
                            oxoUserFromApp.app = FromApp;

                            RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.getOXOUserProfileFromApp");

                            oxoUserProfileResult = nodeAccess.xmlOxoService.getOXOUserProfileFromApp(oxoUserFromApp);
                        }
                        else
                        {
                            RallarexTrace.Trace(RallarexTrace.WARNING, "GetUserProfile: InitRemoteConnection failed");
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "Node not found with nodeId:" + nodeId.ToString());
                        nRetCode = CSErrors.OBJECT_NULL;
                    }
                }

                // oxoUserProfileResult stays null whenever no service call was made, and then
                // nRetCode keeps the code from the earlier step (session, connection or lookup
                // failure).
                if (oxoUserProfileResult != null)
                {
                    nRetCode = oxoUserProfileResult.status.code;
                    if (nRetCode == 0)
                    {
                        OXOuserProfile oxoUserProfile = oxoUserProfileResult.oxoUserProfile;

                        CSUserData userData;
                        // The wire profile is converted into CSUserData. On a conversion error,
                        // userProfile stays null and that error is returned.
                        nRetCode = CSTypeMapping.ConvertOxoProfile_UserData(oxoUserProfile, out userData);
                        if (nRetCode == 0)
                        {
                            // The node id is stamped into the user data so that a later
                            // SetUserProfile can find the node again through
                            // NodeId.FromCSUserProfile. Its return code becomes the method's
                            // result, but the profile is built either way.
                            nRetCode = nodeId.SetCSUserDataNodeId(userData);

                            // The profile is flagged as the current user's own profile when the
                            // login names match exactly; Equals is case-sensitive for strings.
                            bool bIsUser = userLoginName.Equals(m_strLoginName);
                            userProfile = new CSUserProfile(userData, this, readWrite, bIsUser);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "GetUserProfile failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Method to write a CSUserProfile object to the server 
        /// </summary>
        /// <param name="userProfile">The user profile to write to the server</param>
        /// <returns>CSErrors.OK if successful, else see constant values defined in CSErrors.h</returns>
        public int SetUserProfile(CSUserProfile userProfile)
        {
            int nRetCode = CSErrors.OBJECT_NULL;
            try
            {
                // The node is recovered from the id that GetUserProfile stamped into the profile's
                // user data.
                NodeId nodeId = NodeId.FromCSUserProfile(userProfile);
                if (nodeId == null)
                {
                    nRetCode = CSErrors.OBJECT_NULL;
                    RallarexTrace.Trace(RallarexTrace.WARNING, "Could not get node id from user profile");
                    return nRetCode;
                }

                string loginName;
                int nFlags;
                // The login name decides both whose profile is written and which session id is
                // used.
                nRetCode = userProfile.ReadPropertyString(CSUserData.USER_LOGIN_NAME, out loginName, out nFlags);
                if (!(nRetCode == 0))
                {
                    return nRetCode;
                }
                // Readability is checked at the fixed USER_PRIVILAGE level here, not at
                // GetCurrentPrivilageLevel(). An unreadable name returns the read's code, 0,
                // without writing anything.
                if (!CSProperty.IsReadable(nFlags, QueryPrivilageLevel.USER_PRIVILAGE))
                {
                    return nRetCode;
                }

                // Without an admin session, a caller may write only their own profile. For
                // example, a user logged in as "a" who passes the profile of "b" gets
                // ADM_SESSION_NEEDED before any connection is made.
                if ((m_strAdminSessionId.Length == 0) && (!loginName.Equals(m_strLoginName)))
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "Admin session required to change user properties of other users");
                    nRetCode = CSErrors.ADM_SESSION_NEEDED;
                    return nRetCode;
                }

                AdminStatus oxoUserProfileSetResult = null;
                // Local writes use stored sessions. Remote writes open and close an admin session
                // on the target node.
                if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                {
                    nRetCode = InitConnection();
                    if (nRetCode == 0)
                    {
                        OXOuserProfile oxoUserProfile = m_oxoServiceFactory.CreateOXOuserProfile();

                        nRetCode = CSTypeMapping.ConvertUserData_OxoProfile(userProfile.userData, ref oxoUserProfile, m_oxoServiceFactory);
                        if (nRetCode == 0)
                        {
                            string strSessionId = String.Empty;

                            // The user's own session writes their own profile, and the admin
                            // session writes anyone else's. This mirrors the check above.
                            if (loginName.Equals(m_strLoginName))
                            {
                                strSessionId = m_strSessionId;
                            }
                            else
                            {
                                strSessionId = m_strAdminSessionId;
                            }
                            // An empty chosen session gives SESSION_NOT_FOUND, for example when
                            // the user's own session id is empty even though an admin session
                            // exists.
                            if (strSessionId.Length != 0)
                            {
                                setOXOUserProfileInvoke setOXOUserProfile = m_oxoServiceFactory.CreatesetOXOUserProfileInvoke();

                                setOXOUserProfile.loginName = loginName;
                                setOXOUserProfile.oxoUserProfile = oxoUserProfile;
                                setOXOUserProfile.sessionId = strSessionId;

                                RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.setOXOUserProfile");

                                oxoUserProfileSetResult = m_xmlOxoService.setOXOUserProfile(setOXOUserProfile);
                            }
                            else
                            {
                                oxoUserProfileSetResult = null;
                                nRetCode = CSErrors.SESSION_NOT_FOUND;
                            }
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "SetUserProfile: InitConnection failed");
                    }
                }
                else
                {
                    // A remote node must be in m_nodeAccess. A missing node gives OBJECT_NULL.
                    if (m_nodeAccess.ContainsKey(nodeId))
                    {
                        NodeAccess nodeAccess = m_nodeAccess[nodeId];
                        nRetCode = InitRemoteConnection(nodeAccess);
                        if (nRetCode == 0)
                        {
                            // Every remote write opens a new admin session, even if the node
                            // already has one, unlike SetNetworkGlobalProperties, which reuses an
                            // existing one.
                            nRetCode = LoginAdminRemote(nodeAccess);
                            if (nRetCode == 0)
                            {
                                try
                                {
                                    OXOuserProfile oxoUserProfile = nodeAccess.oxoServiceFactory.CreateOXOuserProfile();

                                    nRetCode = CSTypeMapping.ConvertUserData_OxoProfile(userProfile.userData, ref oxoUserProfile, nodeAccess.oxoServiceFactory);
                                    if (nRetCode == 0)
                                    {
                                        setOXOUserProfileInvoke setOXOUserProfile = nodeAccess.oxoServiceFactory.CreatesetOXOUserProfileInvoke();

                                        setOXOUserProfile.loginName = loginName;
                                        setOXOUserProfile.oxoUserProfile = oxoUserProfile;
                                        setOXOUserProfile.sessionId = nodeAccess.strAdminSessionId;

                                        RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.setOXOUserProfile");

                                        oxoUserProfileSetResult = nodeAccess.xmlOxoService.setOXOUserProfile(setOXOUserProfile);
                                    }
                                }
                                finally
                                {
                                    // The admin logout runs whether the conversion or the write
                                    // succeeded or threw, so no remote admin session is left open
                                    // by this method.
                                    LogoutAdminRemote(nodeAccess);
                                }
                            }
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "Node node found with nodeId:" + nodeId.ToString());
                        nRetCode = CSErrors.OBJECT_NULL;
                    }
                }

                // The service's status code replaces nRetCode only when a call was actually made.
                // The status label is traced to explain a rejection.
                if (oxoUserProfileSetResult != null)
                {
                    nRetCode = oxoUserProfileSetResult.status.code;
                    if (nRetCode != 0)
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "SetUserProfile result error : " + oxoUserProfileSetResult.status.label);
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "SetUserProfile failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Method to retrieve a CSUserState object from the server 
        /// </summary>
        /// <param name="shortUser">The short user object that contains the loginName of the user whose state is being 
        /// requested</param>
        /// <param name="userState">The returned user state object</param>
        /// <returns>CSErrors.OK if successful, else see constant values defined in CSErrors.h</returns>
        public int GetUserState(CSShortUser shortUser, out CSUserState userState)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            userState = null;

            try
            {
                // Mirrors the short-user GetUserProfile: the node comes from the short user, and
                // the login name from the "User_loginName" property.
                NodeId nodeId = NodeId.FromCSShortUser(shortUser);
                if (nodeId == null)
                {
                    nRetCode = CSErrors.OBJECT_NULL;
                    RallarexTrace.Trace("Could not get node id from short user");
                    return nRetCode;
                }

                string loginName;
                int nFlags;
                nRetCode = shortUser.ReadPropertyString("User_loginName", out loginName, out nFlags);

                if (!(nRetCode == 0))
                {
                    return nRetCode;
                }
                // As in GetUserProfile, an unreadable login name returns 0 and leaves userState
                // null.
                if (!CSProperty.IsReadable(nFlags, GetCurrentPrivilageLevel()))
                {
                    return nRetCode;
                }
                nRetCode = GetUserState(loginName, nodeId, out userState);
            }
            catch (Exception ex)
            {
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Method to retrieve a CSUserState object from the server 
        /// </summary>
        /// <param name="loginName">The login name of the user to retrieve the object for</param>
        /// <param name="nodeId">The ID of the OXO/OXE that holds the user's details</param>
        /// <param name="userState">The returned user state object</param>
        /// <returns>CSErrors.OK if successful, else see constant values defined in CSErrors.h</returns>
        public int GetUserState(string loginName, NodeId nodeId, out CSUserState userState)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            userState = null;
            
            try
            {
                GetOXOUserStateResult getOxoUserState = null;

                // Only state read from the local node is marked as connected, and this flag is
                // passed to CSUserState as its third argument.
                bool bIsConnected = nodeId.Equals(m_NetworkGlobalData.localNodeId);

                if (bIsConnected)
                {
                    // Local state reads require the current user's session and use it instead of
                    // the admin session.
                    if (m_strSessionId.Length == 0)
                    {
                        nRetCode = CSErrors.SESSION_NOT_FOUND;
                    }
                    else
                    {
                        nRetCode = InitConnection();
                        if (nRetCode == 0)
                        {
                            GetOXOUserStateInvoke getOXOUserState = m_oxoServiceFactory.CreateGetOXOUserStateInvoke();
                            getOXOUserState.loginName = loginName;
                            getOXOUserState.sessionId = m_strSessionId;

                            RallarexTrace.Trace(RallarexTrace.VERBOSE, "WS => XmlOxoService.getOXOUserState()");

                            getOxoUserState = m_xmlOxoService.getOXOUserState(getOXOUserState);
                        }
                        else
                        {
                            RallarexTrace.Trace(RallarexTrace.WARNING, "GetUserState: InitConnection failed");
                        }
                    }
                }
                else
                {
                    if (m_nodeAccess.ContainsKey(nodeId))
                    {
                        NodeAccess nodeAccess = m_nodeAccess[nodeId];

                        nRetCode = InitRemoteConnection(nodeAccess);
                        if (nRetCode == 0)
                        {
                            OXOUserFromAppInvoke oxoUserFromApp = nodeAccess.oxoServiceFactory.CreateOXOUserFromAppInvoke();

                            oxoUserFromApp.loginName = loginName;
                            // Remote state reads use the FromApp identity without any login. A
                            // failed remote connection returns its code without a trace.
                            oxoUserFromApp.app = FromApp;

                            RallarexTrace.Trace(RallarexTrace.VERBOSE, "WS => XmlOxoService.getOXOUserStateFromApp()");

                            getOxoUserState = nodeAccess.xmlOxoService.getOXOUserStateFromApp(oxoUserFromApp);
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "Node node found with nodeId:" + nodeId.ToString());
                        nRetCode = CSErrors.OBJECT_NULL;
                    }
                }

                // getOxoUserState is null when no call was made, and nRetCode then carries the
                // earlier failure code.
                if (getOxoUserState != null)
                {
                    nRetCode = getOxoUserState.status.code;
                    if (nRetCode == 0)
                    {
                        OXOUserState oxoUserState = getOxoUserState.oxoUserState;

                        CSUserStateData userStateData;
                        nRetCode = CSTypeMapping.ConvertOxoUserState_UserStateData(oxoUserState, out userStateData);
                        if (nRetCode == 0)
                        {
                            // The node id is put straight onto the state data so that SetUserState
                            // can route the write back to the same node.
                            userStateData.nodeId = nodeId;

                            bool bIsUser = loginName.Equals(m_strLoginName);
                            // bIsUser is true only when the requested login name exactly matches
                            // the logged-in user's name.
                            userState = new CSUserState(userStateData, this, bIsConnected, bIsUser);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "GetUserState failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Method to write a CSUserState object to the server 
        /// </summary>
        /// <param name="userState">The user state to write to the server</param>
        /// <returns>CSErrors.OK if successful, else see constant values defined in CSErrors.h</returns>
        public int SetUserState(CSUserState userState)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            try
            {
                // The node id comes from the state data that GetUserState filled in. A state
                // object not obtained that way may have no node id, and then OBJECT_NULL is
                // returned.
                NodeId nodeId = userState.userStateData.nodeId;
                if (nodeId == null)
                {
                    nRetCode = CSErrors.OBJECT_NULL;
                    RallarexTrace.Trace(RallarexTrace.WARNING, "User state node ID was null");
                    return nRetCode;
                }

                string loginName;
                int nFlags;
                nRetCode = userState.ReadPropertyString(CSUserData.USER_LOGIN_NAME, out loginName, out nFlags);
                if (!(nRetCode == 0))
                {
                    return nRetCode;
                }
                // As in SetUserProfile, readability is checked at USER_PRIVILAGE, and an
                // unreadable name ends the call with 0 and no write.
                if (!CSProperty.IsReadable(nFlags, QueryPrivilageLevel.USER_PRIVILAGE))
                {
                    return nRetCode;
                }

                // Without an admin session, only the caller's own state can be written. Another
                // user's state gives ADM_SESSION_NEEDED.
                if ((m_strAdminSessionId.Length == 0) && (!loginName.Equals(m_strLoginName)))
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "Admin session required to change user properties of other users");
                    nRetCode = CSErrors.ADM_SESSION_NEEDED;
                    return nRetCode;
                }

                // The state setter returns a bare RallarexStatus, so the code below reads
                // result.code directly rather than a nested status.
                GallaRen.OxoServiceWrapper.RallarexStatus result = null;
                if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                {
                    nRetCode = InitConnection();
                    if (nRetCode == 0)
                    {
                        OXOUserState oxoUserState = m_oxoServiceFactory.CreateOXOUserState();

                        nRetCode = CSTypeMapping.ConvertUserStateData_OxoUserState(userState.userStateData, ref oxoUserState, m_oxoServiceFactory);
                        if (nRetCode == 0)
                        {
                            string sessionId = String.Empty;

                            // The own-user session is chosen for the caller's own state, and the
                            // admin session for any other user. If the chosen one is empty, the
                            // result is SESSION_NOT_FOUND.
                            if (loginName.Equals(m_strLoginName))
                            {
                                sessionId = m_strSessionId;
                            }
                            else
                            {
                                sessionId = m_strAdminSessionId;
                            }
                            if (sessionId.Length != 0)
                            {
                                SetOXOUserStateInvoke setOXOUserState = m_oxoServiceFactory.CreateSetOXOUserStateInvoke();

                                setOXOUserState.loginName = loginName;
                                setOXOUserState.oxoUserState = oxoUserState;
                                setOXOUserState.sessionId = sessionId;

                                RallarexTrace.Trace(RallarexTrace.VERBOSE, "WS => XmlOxoService.setOXOUserState()");

                                result = m_xmlOxoService.setOXOUserState(setOXOUserState);
                            }
                            else
                            {
                                result = null;
                                nRetCode = CSErrors.SESSION_NOT_FOUND;
                            }
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "SetUserState: InitConnection failed");
                    }
                }
                else
                {
                    if (m_nodeAccess.ContainsKey(nodeId))
                    {
                        NodeAccess nodeAccess = m_nodeAccess[nodeId];
                        nRetCode = InitRemoteConnection(nodeAccess);
                        if (nRetCode == 0)
                        {
                            // Remote state writes always open a new admin session on the target
                            // node, and the finally block below closes it.
                            nRetCode = LoginAdminRemote(nodeAccess);
                            if (nRetCode == 0)
                            {
                                try
                                {
                                    OXOUserState oxoUserState = nodeAccess.oxoServiceFactory.CreateOXOUserState();

                                    nRetCode = CSTypeMapping.ConvertUserStateData_OxoUserState(userState.userStateData, ref oxoUserState, nodeAccess.oxoServiceFactory);
                                    if (nRetCode == 0)
                                    {
                                        SetOXOUserStateInvoke setOXOUserState = nodeAccess.oxoServiceFactory.CreateSetOXOUserStateInvoke();

                                        setOXOUserState.loginName = loginName;
                                        setOXOUserState.oxoUserState = oxoUserState;
                                        setOXOUserState.sessionId = nodeAccess.strAdminSessionId;

                                        RallarexTrace.Trace(RallarexTrace.VERBOSE, "WS => XmlOxoService.setOXOUserState()");

                                        result = nodeAccess.xmlOxoService.setOXOUserState(setOXOUserState);
                                    }
                                }
                                finally
                                {
                                    // The logout runs even when the conversion or the service call
                                    // throws, so the exception still reaches the outer catch after
                                    // cleanup.
                                    LogoutAdminRemote(nodeAccess);
                                }
                            }
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexTrace.VERBOSE, "Node node found with nodeId:" + nodeId.ToString());
                        nRetCode = CSErrors.OBJECT_NULL;
                    }
                }

                // Only a real service reply overrides nRetCode. A nonzero code also traces the
                // service's label.
                if (result != null)
                {
                    nRetCode = result.code;
                    if (nRetCode != 0)
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "SetUserState result error : " + result.label);
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "SetUserState failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        /// <summary>
        /// Sets the Overlay Exchange time (on all nodes in the network)
        /// </summary>
        /// <param name="time">The time the Overlay Exchange time should be set to</param>
        /// <returns>CSErrors.OK if no errors, else see constants defined in CSErrors.h</returns>
        public int SetOXOTime(DateTime time)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            try
            {
                // Setting the time needs the admin session. Its absence is checked before the node
                // list is touched.
                if (m_strAdminSessionId.Length == 0)
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "Session id is null");
                    nRetCode = CSErrors.SESSION_NOT_FOUND;
                    return nRetCode;
                }
                // Without network global data there is no node list to walk, so the method returns
                // OBJECT_NULL.
                if (m_NetworkGlobalData == null)
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "Network global data is null");
                    nRetCode = CSErrors.OBJECT_NULL;
                    return nRetCode;
                }

                CSGlobalData[] nodes = null;
                nRetCode = m_NetworkGlobalData.getNodes(out nodes);

                if (nRetCode == 0)
                {
                    // The loop never breaks. Each node's result overwrites nRetCode, so the
                    // returned code is the last one assigned. For nodes [L local, R remote], an
                    // error on L followed by success on R returns 0.
                    foreach (CSGlobalData node in nodes)
                    {
                        NodeId nodeId = NodeId.FromCSGlobalData(node);
                        if (nodeId == null)
                        {
                            RallarexTrace.Trace(RallarexTrace.WARNING, "Couldn't get id from node");
                            nRetCode = CSErrors.OBJECT_NULL;
                        }
                        else
                        {
                            if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                            {
                                // The local node gets the time through the stored admin session
                                // after InitConnection.
                                nRetCode = InitConnection();
                                if (nRetCode == 0)
                                {
                                    setOXOTimeInvoke setOXOTime = m_oxoServiceFactory.CreatesetOXOTimeInvoke();

                                    setOXOTime.sessionId = m_strAdminSessionId;
                                    setOXOTime.OXOTime = time;

                                    RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.setOXOTime");

                                    GallaRen.OxoServiceWrapper.RallarexStatus rallarexStatus = m_xmlOxoService.setOXOTime(setOXOTime);

                                    // The local node's status code becomes the current result and
                                    // can be overwritten by later nodes.
                                    nRetCode = rallarexStatus.code;
                                }
                                else
                                {
                                    RallarexTrace.Trace(RallarexTrace.WARNING, "SetOXOTime: InitConnection failed");
                                }
                            }
                            else
                            {
                                if (m_nodeAccess.ContainsKey(nodeId))
                                {
                                    NodeAccess nodeAccess = m_nodeAccess[nodeId];
                                    // A remote connection failure is kept in nRet, leaving
                                    // nRetCode as it was, and the node is skipped without a trace.
                                    int nRet = InitRemoteConnection(nodeAccess);
                                    if (nRet == 0)
                                    {
                                        // A new admin session is opened on each remote node for
                                        // this one call and closed in the finally block below.
                                        nRetCode = LoginAdminRemote(nodeAccess);
                                        if (nRetCode == 0)
                                        {
                                            try
                                            {
                                                setOXOTimeInvoke setOXOTime = nodeAccess.oxoServiceFactory.CreatesetOXOTimeInvoke();
                                                setOXOTime.sessionId = nodeAccess.strAdminSessionId;
                                                setOXOTime.OXOTime = time;

                                                RallarexTrace.Trace(RallarexTrace.VERBOSE, "XmlOxoService.setOXOTime");

                                                GallaRen.OxoServiceWrapper.RallarexStatus rallarexStatus = nodeAccess.xmlOxoService.setOXOTime(setOXOTime);

                                                nRetCode = rallarexStatus.code;
                                            }
                                            finally
                                            {
                                                LogoutAdminRemote(nodeAccess);
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    RallarexTrace.Trace(RallarexTrace.WARNING, "Node not found with nodeId:" + nodeId.ToString());
                                    // An unregistered node sets OBJECT_NULL, which a later node
                                    // can still overwrite.
                                    nRetCode = CSErrors.OBJECT_NULL;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "SetOXOTime failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        public int GetPhoneBook(NodeId nodeId, int subscriberTypeMask, out CSPhoneBookEntry[] csPhoneBook)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            csPhoneBook = null;

            try
            {
                // The mask may contain only bits that are part of SUBSCRIBER_TYPE_ALL. AND-ing
                // with the complement leaves any stray bit. For example, were ALL 0x7, a mask of
                // 0x9 leaves 0x8 and is rejected with INVALID_PARAMETER.
                if ((subscriberTypeMask & (~CSPhoneBookEntry.SUBSCRIBER_TYPE_ALL)) != 0)
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "Bad subscriberTypeMask, only bits corresponding to flags defined in CSPhoneBookEntry");
                    nRetCode = CSErrors.INVALID_PARAMETER;
                    return nRetCode;
                }

                // A null node id returns the initial OBJECT_NULL.
                if (nodeId == null)
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "NodeId was null");
                    return nRetCode;
                }

                NodeAccess nodeAccess;
                // GetNodeAccess resolves the node id to its access record. The node is a fetched
                // record, so both a nonzero code and a null record are handled below.
                nRetCode = GetNodeAccess(nodeId, true, out nodeAccess);
                if (nRetCode == CSErrors.OK)
                {
                    if (nodeAccess == null)
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "NodeAccess was null");
                        nRetCode = CSErrors.OBJECT_NULL;
                    }
                    else
                    {
                        // Phone-book calls go through the management service session, not the oxo
                        // web service sessions used elsewhere in this file. A failed login only
                        // traces and returns its code.
                        nRetCode = LoginMgtSrv(nodeAccess);
                        if (nRetCode == CSErrors.OK)
                        {
                            try
                            {
                                // appendValue is true whenever the caller asks for a strict subset
                                // of subscriber types. Asking for exactly SUBSCRIBER_TYPE_ALL
                                // passes false.
                                bool appendValue = subscriberTypeMask != CSPhoneBookEntry.SUBSCRIBER_TYPE_ALL;

                                RallarexTrace.Trace(RallarexTrace.VERBOSE, "WS => SessionManager.GetPhoneBook()");
                                RallarexPhoneBookDescription[] phoneBookDescriptions;
                                MgtSrvService.RallarexStatus rallarexStatus = nodeAccess.mgtSrvService.GetPhoneBook(subscriberTypeMask, appendValue, out phoneBookDescriptions);
                                // The management service status is mapped into the CSErrors code
                                // space before it is tested.
                                nRetCode = CSTypeMapping.ConvertStatus(rallarexStatus.Status);
                                if (nRetCode == CSErrors.OK)
                                {
                                    CSPhoneBookEntry[] theCSPhoneBook;
                                    nRetCode = CSTypeMapping.ConvertPhoneBook_FromOXO(phoneBookDescriptions, out theCSPhoneBook);
                                    if (nRetCode == CSErrors.OK)
                                    {
                                        // The out array is assigned only after both the service
                                        // call and the conversion succeed, so on any failure
                                        // csPhoneBook stays null.
                                        csPhoneBook = theCSPhoneBook;
                                    }
                                }
                            }
                            finally
                            {
                                // The logout always runs, but its failure is only traced and does
                                // not change the returned code.
                                if (LogoutMgtSrv(nodeAccess) != CSErrors.OK)
                                {
                                    RallarexTrace.Trace(RallarexTrace.WARNING, "MgtSrv Logout failed for node: " + nodeId.ToString());
                                }
                            }
                        }
                        else
                        {
                            RallarexTrace.Trace(RallarexTrace.WARNING, "MgtSrv Login failed for node: " + nodeId.ToString());
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "GetPhoneBook failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        public int SetPhoneBook(NodeId nodeId, CSPhoneBookEntry[] csPhoneBook, bool erasePhoneBook)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            try
            {
                // A null node id returns OBJECT_NULL before any access lookup or login.
                if (nodeId == null)
                {
                    RallarexTrace.Trace(RallarexTrace.WARNING, "nodeId was null");
                    return nRetCode;
                }

                NodeAccess nodeAccess;
                nRetCode = GetNodeAccess(nodeId, true, out nodeAccess);
                if (nRetCode == CSErrors.OK)
                {
                    if (nodeAccess == null)
                    {
                        RallarexTrace.Trace(RallarexTrace.WARNING, "NodeAccess was null");
                        nRetCode = CSErrors.OBJECT_NULL;
                    }
                    else
                    {
                        nRetCode = LoginMgtSrv(nodeAccess);
                        if (nRetCode == CSErrors.OK)
                        {
                            try
                            {
                                RallarexPhoneBookDescription[] phoneBookDescriptions = null;
                                // The caller's entries are converted before any write. A
                                // conversion failure skips the service call but still logs out
                                // below.
                                nRetCode = CSTypeMapping.ConvertPhoneBook_ToOXO(csPhoneBook, out phoneBookDescriptions);

                                if (nRetCode == CSErrors.OK)
                                {
                                    RallarexTrace.Trace(RallarexTrace.VERBOSE, "WS => SessionManager.SetPhoneBook()");
                                    // erasePhoneBook is passed through unchanged, and the last
                                    // argument is always true here.
                                    MgtSrvService.RallarexStatus rallarexStatus = nodeAccess.mgtSrvService.SetPhoneBook(phoneBookDescriptions, erasePhoneBook, true);

                                    nRetCode = CSTypeMapping.ConvertStatus(rallarexStatus.Status);
                                }
                            }
                            finally
                            {
                                // As in GetPhoneBook, a logout failure is traced but does not
                                // replace the write's result.
                                if (LogoutMgtSrv(nodeAccess) != CSErrors.OK)
                                {
                                    RallarexTrace.Trace(RallarexTrace.WARNING, "MgtSrv Logout failed for node: " + nodeId.ToString());
                                }
                            }
                        }
                        else
                        {
                            RallarexTrace.Trace(RallarexTrace.WARNING, "MgtSrv Login failed for node: " + nodeId.ToString());
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "SetPhoneBook failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        public int GetPhoneBookSynchronizer(out CSPhoneBookSynchronizer phoneBookSynchronizer)
        {
            int nRetCode = CSErrors.OBJECT_NULL;

            phoneBookSynchronizer = null;

            try
            {
                RallarexTrace.Trace(RallarexTrace.VERBOSE, "GetPhoneBookSynchronizer Start");

                // With no network data, the method returns OBJECT_NULL and a null synchronizer.
                if (m_NetworkGlobalData != null)
                {
                    int siteType;
                    int flags;

                    string guid;

                    CSNodeWorker[] clients;
                    CSNodeWorker server;

                    CSGlobalData[] nodes;
                    nRetCode = m_NetworkGlobalData.getNodes(out nodes);

                    // If getNodes yields no array, its code is returned and no synchronizer is
                    // built.
                    if (nodes != null)
                    {
                        int i = 0;
                        server = null;
                        // The client array has one slot fewer than the node count, to leave room
                        // for a single HQ server node. For 3 nodes with one HQ, clients has length
                        // 2 and is filled at indices 0 and 1 in node order.
                        clients = new CSNodeWorker[nodes.Length - 1];

                        foreach (CSGlobalData node in nodes)
                        {
                            // A failed site-type read stops the scan, but the synchronizer is
                            // still built from the workers created so far, and server may still be
                            // null.
                            nRetCode = node.getIntPropertyByName(CSGlobalData.SITE_TYPE, out siteType, out flags);
                            if (nRetCode != CSErrors.OK)
                            {
                                break;
                            }

                            // The same HQ bit test as in CommitNetworkGlobalProperties picks the
                            // phone-book server. Every other node becomes a client.
                            if ((siteType & CSNetworkGlobalData.HQ) == CSNetworkGlobalData.HQ)
                            {
                                //this is the server
                                node.getStringPropertyByName(CSGlobalData.GUID, out guid, out flags);
                                NodeAccess nodeServer;
                                // The node's GUID is turned into a NodeId to find its access
                                // record. The result of reading the GUID is not checked.
                                nRetCode = GetNodeAccess(NodeId.FromGuid(guid), true, out nodeServer);
                                server = new CSNodeWorker(node, nodeServer.mgtSrvService);
                                // The management login is made after the worker is built, and it
                                // is never undone in this method. The services held by the
                                // returned workers stay logged in, and nRetCode ends as the last
                                // login's code.
                                nRetCode = LoginMgtSrv(nodeServer);
                            }
                            else
                            {
                                node.getStringPropertyByName(CSGlobalData.GUID, out guid, out flags);
                                NodeAccess nodeClient;
                                nRetCode = GetNodeAccess(NodeId.FromGuid(guid), true, out nodeClient);
                                CSNodeWorker client = new CSNodeWorker(node, nodeClient.mgtSrvService);
                                // Client i is placed in node order, skipping the server, so i only
                                // moves forward for non-HQ nodes.
                                clients[i] = client;
                                nRetCode = LoginMgtSrv(nodeClient);
                                i++;
                            }
                        }
                        // The synchronizer gets the one server worker and the client array built
                        // above.
                        phoneBookSynchronizer = new CSPhoneBookSynchronizer(server, clients);
                    }
                }
            }
            catch (Exception ex)
            {
                RallarexTrace.Trace(RallarexTrace.WARNING, "GetPhoneBookSynchronizer failed : " + ex.ToString());
                nRetCode = RallarexError.ManageException(ex);
            }

            return nRetCode;
        }

        #endregion
        /// <summary>
        /// Get the UDA session ID corresponding to the current PBX version or depreciate obsolute versions
        /// </summary>
        /// <returns></returns>
        private string GetUdaSessionID()
        {
            // Reads a stored release string for the current Windows user and, from two three-digit
            // fields in it, chooses a session label: a fixed prefix plus the login name, or the
            // stored m_strSessionId. The local named udaSessionId holds the registry string, not a
            // session id.
            string udaSessionId = null;
            string strPBXsoftwareVersion = null;
            int pbxRelease;
            string strPBXRelease = null;
            int pbxRelease2;
            // The key is opened from HKEY_CURRENT_USER, so the value depends on which Windows user
            // runs the process.
            RegistryKey xkey2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\Lormevan\\4902\\AOCPhone\\Settings");
            udaSessionId = xkey2.GetValue("CSPBXRelease") as String;
            // The string must be at least 25 characters long, with digits at offsets 18-20 and
            // 22-24. Otherwise Substring or Convert.ToInt32 throws, and nothing in this method
            // catches it.
            strPBXRelease = udaSessionId.Substring(22, 3);
            strPBXsoftwareVersion = udaSessionId.Substring(18, 3);
            pbxRelease = System.Convert.ToInt32(strPBXsoftwareVersion);
            pbxRelease2 = System.Convert.ToInt32(strPBXRelease);
            // A first field from 820 to 910 inclusive always chooses the ACD prefix, whatever the
            // second field is. For example, 850 returns "OXOWebServices_ACD_" followed by the
            // login name.
            if (pbxRelease >= 820 & pbxRelease <= 910)
            {
                return "OXOWebServices_ACD_" + m_strLoginName;
            }
            else
            {
                // With a first field of exactly 920, the second field decides: 37 or more (for
                // example 040) chooses the PIMPHONY prefix, and 36 or less chooses ACD.
                if (pbxRelease == 920)
                {
                    if (pbxRelease2 >= 37)
                    {

                        return "OXOWebServices_PIMPHONY_" + m_strLoginName;
                    }
                    else
                    {
                        return "OXOWebServices_ACD_" + m_strLoginName;

                    }

                }
                else
                {
                    // Any other first field, such as 800 or 930, falls back to the stored user
                    // session id instead of a prefixed name.
                    return m_strSessionId;
                }
            }
        }

    }
}
