/*
 * Manages the sites ("nodes") that make up a multi-site network, and the sessions used to reach
 * each one. GetNetworkGlobalProperties loads the network description from the local service into
 * the shared field m_NetworkGlobalData. It then fills in the local node's profile and, unless
 * asked for local only, each remote node's profile, caching one NodeAccess per NodeId in
 * m_nodeAccess. AddNode and DeleteNode change that shared data and cache, open a short admin
 * session on the remote site around their remote calls, and save through
 * SetNetworkGlobalProperties. Most methods return an ErrorCode integer and turn exceptions into
 * one through RallarexError.ManageException.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Security;

using TorviRen;
using GallaRen;
using GallaRen.Service;
using GallaRen.OxoServiceWrapper;
using JalteVio.MgtSrvService;
using JalteVio.AdminService;

namespace JalteVio
{
    public partial class CaocCSMapper : IaocCentralServices, IDisposable, IQueryPrivilageLevel
    {
        //-----------------------------------------------
        private int LoginMgtSrv(NodeAccess nodeAccess)
        {
            // Starts as an internal error so that any exit that assigns nothing else reports
            // failure. An empty or null admin login name returns this value without contacting any
            // service.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            try
            {
                if (m_strAdminLoginName == null || m_strAdminLoginName.Length == 0)
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "The admin Login Name is NULL or empty");
                    return rallarexStatus;
                }

                // A local node reuses the mapper's own connection through InitConnection, while a
                // remote node connects with the address and ports stored in nodeAccess. Login is
                // tried only when that connection step returns no error.
                bool isLocal = nodeAccess.local;
                RallarexTrace.Trace("LoginMgtSrv: " + m_strAdminLoginName + " (" + (isLocal ? "local" : "remote") + ")");

                if (isLocal)
                    rallarexStatus = InitConnection();
                else
                {
                    rallarexStatus = InitRemoteConnection(nodeAccess);
                }

                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                {
                    RallarexOpenSessionInfo openSessionInfo = new RallarexOpenSessionInfo();
                    openSessionInfo.ApplicationName = applicationName;
                    openSessionInfo.UserInformation = m_strAdminLoginName;

                    // The subscriber number comes from m_strLoginName, a different field from the
                    // admin name used here as user information and as the login credential.
                    openSessionInfo.SubscriberNumber = m_strLoginName;
                    openSessionInfo.AppLevel = JalteVio.MgtSrvService.Level.Operator;

                    RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL,"WS => SessionManager.Login()");
                    // A null result from Login counts as an internal error, and so does any login
                    // status other than the three mapped below.
                    RallarexLoginStatus loginStatus = nodeAccess.mgtSrvService.Login(m_strAdminLoginName, m_strAdminLoginPwd, openSessionInfo, MgtSrvTimeout);
                    if(loginStatus != null)
                    {
                        switch (loginStatus.status)
                        {
                            case JalteVio.MgtSrvService.LoginStatus.BadPassword:
                                rallarexStatus = ErrorCode.RALLAREX_BAD_PASSWORD;
                                break;
                            case JalteVio.MgtSrvService.LoginStatus.OK:
                                rallarexStatus = ErrorCode.RALLAREX_NO_ERROR;
                                break;
                            case JalteVio.MgtSrvService.LoginStatus.ConfigurationLinkAlreadyUsed:
                                rallarexStatus = ErrorCode.RALLAREX_CONFIGURATION_LINK_ALREADY_USED;
                                break;
                            default:
                                rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                                break;
                        }
                        if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                        {
                            // The session id is kept on nodeAccess for LogoutMgtSrv and also set
                            // as the proxy's SessionValue, so later calls through this
                            // mgtSrvService carry it.
                            nodeAccess.strMgtSrvSessionId = loginStatus.sessionID;
                            JalteVio.MgtSrvService.Session session = new JalteVio.MgtSrvService.Session();
                            session.SessionId = loginStatus.sessionID;
                            nodeAccess.mgtSrvService.SessionValue = session;
                        }
                        else
                        {
                            RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "MgtSrv Login Failed : " + rallarexStatus);
                        }
                    }
                    else
                    {
                        rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                    }
                }
                else
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "LoginMgtSrv: InitConnection failed");
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "LoginMgtSrv failed : " + exception.ToString());
                // Exceptions are traced and converted into a status code, so callers get an
                // integer instead of a thrown exception.
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        public int LogoutMgtSrvLocal()
        {
            // Logs out the mapper's own node, which is held in m_localNodeAccess rather than in
            // the m_nodeAccess map.
            return LogoutMgtSrv(m_localNodeAccess);
        }

        //-----------------------------------------------
        public int LogoutMgtSrvRemote(NodeId nodeId)
        {
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;

            // A NodeId with no cached NodeAccess returns the internal-error status without any
            // remote call or trace.
            if (m_nodeAccess.ContainsKey(nodeId))
            {
                NodeAccess nodeAccess = m_nodeAccess[nodeId];
                rallarexStatus = LogoutMgtSrv(nodeAccess);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int LogoutMgtSrv(NodeAccess nodeAccess)
        {
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            try
            {
                bool isLocal = nodeAccess.local;
                RallarexTrace.Trace("LogoutMgtSrv (" + (isLocal ? "local" : "remote") + ")");

                // Makes the same local/remote connection choice as LoginMgtSrv before calling
                // Logout with the session id that LoginMgtSrv stored.
                if (isLocal)
                    rallarexStatus = InitConnection();
                else
                {
                    rallarexStatus = InitRemoteConnection(nodeAccess);
                }

                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                {
                    MgtSrvService.RallarexStatus statusCode = nodeAccess.mgtSrvService.Logout(nodeAccess.strMgtSrvSessionId);
                    // CSTypeMapping.ConvertStatus translates the service's status into the
                    // ErrorCode values used everywhere else here.
                    rallarexStatus = CSTypeMapping.ConvertStatus(statusCode.Status);

                    if (rallarexStatus != ErrorCode.RALLAREX_NO_ERROR)
                    {
                        RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "MgtSrv Logout Failed : " + rallarexStatus);
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "MgtSrv Logout OK");
                    }
                }
                else
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "LogoutMgtSrv: InitConnection failed");
                }
                // The stored session id is cleared whether the logout succeeded, failed, or the
                // connection could not be made. Only an exception skips this step.
                nodeAccess.strMgtSrvSessionId = string.Empty;
            }
            catch (Exception exception)
            {
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private static void CreateNewNode(NetworkGlobalProperties oxoNetwork, NodeAccess nodeAccess)
        {

            // Replaces the network's node list with a single node describing the site reached
            // through nodeAccess. Its guid is the IP address, lastSyncDate is the current local
            // time, and siteType is 8, the bit AddNode treats as "local site". Callers use this
            // only when the node list came back empty.
            OXONode[] nodes = new OXONode[1];

            OXONode node = nodeAccess.oxoServiceFactory.CreateOXONode();
            node.setFieldValue("guid", nodeAccess.ipAddress);
            node.setFieldValue("ipAddress", nodeAccess.ipAddress);
            // For a secure AddNode on port 443, this stores httpsPort 443 and httpPort 0. For an
            // unsecured one on port 80, it stores httpsPort -1 and httpPort 80.
            node.setFieldValueLong("httpsPort", nodeAccess.httpsPort);
            node.setFieldValueLong("httpPort", nodeAccess.httpPort);
            node.setFieldValueDateTime("lastSyncDate", DateTime.Now);
            node.setFieldValueLong("siteType", 8);
            RallarexTrace.Trace("Creating new node for OXO with IP Address: " + nodeAccess.ipAddress);

            nodes[0] = node;

            oxoNetwork.setOxoNodes(nodes);
        }

        //-----------------------------------------------
        public int AddNode(string ipAddress, int port, bool useSecuredConnection)
        {
            // Joins another site, and every site that site already knows, into this network. It
            // reads the remote network, finds its single local node, adds each unknown node,
            // saves, and raises OnNodeAdded for each added id. Any return or exception inside the
            // inner try still runs the finally block that closes the remote admin session.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            // Holds the NodeId of each node added to m_NetworkGlobalData. OnNodeAdded is raised
            // for them only after the whole change has been saved.
            ArrayList addedNodes = new ArrayList();

            try
            {

                // m_NetworkGlobalData is filled by GetNetworkGlobalProperties, so until that has
                // run there is nothing to merge the remote network into.
                if (m_NetworkGlobalData == null)
                {
                    rallarexStatus = ErrorCode.RALLAREX_NO_NETWORK_DATA_AVAILABLE;
                    return rallarexStatus;
                }
                if (m_strAdminSessionId.Length == 0)
                {
                    rallarexStatus = -71;
                    return rallarexStatus;
                }
                NodeAccess nodeAccess = new NodeAccess();
                nodeAccess.ipAddress = ipAddress;
                // Only one port is supplied, so the other one gets a fixed value: 0 for HTTP when
                // the connection is secured, -1 for HTTPS when it isn't.
                if (useSecuredConnection)
                {
                    nodeAccess.httpsPort = port;
                    nodeAccess.httpPort = 0;
                }
                else
                {
                    nodeAccess.httpsPort = -1;
                    nodeAccess.httpPort = port;
                }

                rallarexStatus = InitRemoteConnection(nodeAccess);

                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                {
                    // A successful admin login stores the session id on nodeAccess. Every remote
                    // call below, and the logout in the finally block, uses
                    // nodeAccess.strAdminSessionId.
                    rallarexStatus = LoginAdminRemote(nodeAccess);
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        try
                        {
                            RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.getNetworkGlobalProperties");
                            GetNetworkGlobalPropertiesResult networkResult = nodeAccess.xmlOxoService.getNetworkGlobalProperties(nodeAccess.strAdminSessionId);
                            // The remote call's status becomes this method's result. Anything
                            // other than no-error skips the merge and goes straight to the remote
                            // logout.
                            rallarexStatus = networkResult.status.code;

                            if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                            {
                                NetworkGlobalProperties oxoNetwork = networkResult.networkGlobalProperties;

                                // A remote site that has never been part of a network returns no
                                // nodes. One is created for it from nodeAccess, carrying the local
                                // bit 8 that the search below requires.
                                if (oxoNetwork.getOxoNodes().Length == 0)
                                {
                                    CreateNewNode(oxoNetwork, nodeAccess);
                                }

                                NodeId localNodeId = null;
                                // Exactly one node in the remote list must carry bit 8. Finding
                                // none, two or more, or a node whose id can't be built aborts with
                                // an internal error. The single match is the remote site itself
                                // and serves as localNodeId for the rest of this method.
                                foreach (OXONode oxoNode in oxoNetwork.getOxoNodes())
                                {
                                    long siteType = oxoNode.getFieldValueLong("siteType");
                                    if ((siteType & 8) != 0) // If local site
                                    {
                                        if (localNodeId != null)
                                        {
                                            RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Warning: Network global properties contains more than one local node.");
                                            rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                                            return rallarexStatus;
                                        }
                                        NodeId nodeId = NodeId.FromOXONode(oxoNode);
                                        if (nodeId == null)
                                        {
                                            RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Error: NULL NodeId.");
                                            rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                                            return rallarexStatus;
                                        }
                                        localNodeId = nodeId;
                                    }
                                }

                                if (localNodeId == null)
                                {
                                    RallarexTrace.Trace(RallarexErrorLevel_enum.WARNING_LEVEL, "Warning: No local node found in Network global properties.");
                                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                                    return rallarexStatus;
                                }

                                // If the remote site is already a member of this network, nothing
                                // is merged and no remote node is added.
                                if (m_NetworkGlobalData.findNode(localNodeId) != null)
                                {
                                    RallarexTrace.Trace(RallarexErrorLevel_enum.WARNING_LEVEL, "Warning: Can't add node with id '" + localNodeId.ToString() + "' a node with this id exists already.");
                                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                                    return rallarexStatus;
                                }

                                foreach (OXONode oxoNode in oxoNetwork.getOxoNodes())
                                {
                                    NodeId nodeId = NodeId.FromOXONode(oxoNode);
                                    if (m_NetworkGlobalData.findNode(nodeId) == null) // If node does not already exist, add it.
                                    {
                                        // In this network the remote site is no longer local, so
                                        // bit 8 is cleared. If neither bit 2 nor bit 4 is then
                                        // set, bit 4 is added. Example: 8 becomes 0 and then 4; 10
                                        // (8|2) becomes 2 and stays 2; 12 (8|4) becomes 4.
                                        long siteType = oxoNode.getFieldValueLong("siteType");

                                        siteType &= ~8;

                                        if ((siteType & 6) == 0)
                                        {
                                            siteType |= 4;
                                        }

                                        oxoNode.setFieldValueLong("siteType", siteType);

                                        CSGlobalData csNode;
                                        // The siteType field was rewritten on the OXO node just
                                        // above, so the CS copy made here and added to
                                        // m_NetworkGlobalData carries the adjusted value.
                                        rallarexStatus = CSTypeMapping.ConvertOxoNode_GlobalData(oxoNode, out csNode);
                                        if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                                        {
                                            m_NetworkGlobalData.addNode(csNode);

                                            NodeAccess addedNodeAccess = null;
                                            // The remote site keeps the NodeAccess that already
                                            // holds its connection. Every other site it lists gets
                                            // a new NodeAccess built from the address and ports
                                            // stored in its own node.
                                            if (nodeId.Equals(localNodeId))
                                            {
                                                m_nodeAccess[nodeId] = nodeAccess;
                                            } 
                                            else
                                            {
                                                addedNodeAccess = new NodeAccess();
                                                addedNodeAccess.ipAddress = oxoNode.getFieldValueString("ipAddress");
                                                // The ports are stored as long fields and narrowed
                                                // with Convert.ToInt32. That call throws
                                                // OverflowException for values outside the int
                                                // range, and the outer handler catches it.
                                                addedNodeAccess.httpPort = Convert.ToInt32(oxoNode.getFieldValueLong("httpPort"));
                                                addedNodeAccess.httpsPort = Convert.ToInt32(oxoNode.getFieldValueLong("httpsPort"));

                                                // A failed connection is only traced. The node still
                                                // stays in m_NetworkGlobalData and addedNodes, but
                                                // it gets no entry in m_nodeAccess.
                                                int subalcstatus = InitRemoteConnection(addedNodeAccess);

                                                if (subalcstatus == ErrorCode.RALLAREX_NO_ERROR)
                                                {
                                                    m_nodeAccess[nodeId] = addedNodeAccess;
                                                }
                                                else
                                                {
                                                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Failed to connect to new site listed on site to be added");
                                                }
                                            }


                                            addedNodes.Add(nodeId);
                                        }
                                    }
                                }
                                // rallarexStatus holds the result of the last conversion attempted in
                                // the loop, so one failed conversion late in the list stops the
                                // topology update and the save.
                                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                                {
                                    // Always set us to multisite
                                    m_NetworkGlobalData.setIntPropertyByName(CSPropertyNames.CSProperty_topology, CSTopology.MULTI_SITE);

                                    CSGlobalData[] globalNodes;
                                    // The site-type pass below runs only when the network holds
                                    // more than one node. With a single node, the topology is
                                    // still set to multi-site above.
                                    rallarexStatus = m_NetworkGlobalData.getNodes(out globalNodes);
                                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR && globalNodes.Length > 1)
                                    {
                                        foreach (CSGlobalData csNode in globalNodes)
                                        {
                                            int siteType, error;
                                            csNode.getIntPropertyByName(CSPropertyNames.CSProperty_SiteType, out siteType, out error);

                                            // Make sure we have either Administration or Communications
                                            if ((siteType & (CSSiteType.Administration | CSSiteType.Communications)) == 0)
                                            {
                                                siteType = CSSiteType.Administration;
                                                csNode.setIntPropertyByName(CSPropertyNames.CSProperty_SiteType, siteType);
                                            }

                                            NodeId node = NodeId.FromCSGlobalData(csNode);
                                            if (node.Equals(localNodeId))
                                            {
                                                // The added site's stored IP address is replaced
                                                // with the address this call actually connected to.
                                                RallarexTrace.Trace("Setting IP address in node properties of new node to :" + nodeAccess.ipAddress);
                                                csNode.setStringPropertyByName(CSPropertyNames.CSProperty_IP_address, nodeAccess.ipAddress);
                                            }
                                        }
                                    }

                                    // Saves the merged data through SetNetworkGlobalProperties.
                                    // Its result decides whether the OnNodeAdded events are
                                    // raised.
                                    rallarexStatus = SetNetworkGlobalProperties();
                                }
                            }
                        }
                        finally
                        {
                            // Runs on every path after a successful admin login, including the
                            // early returns and any exception above. Its own result is discarded.
                            LogoutAdminRemote(nodeAccess);
                        }

                        if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                        {
                            foreach (object obj in addedNodes)
                            {
                                NodeId nodeId = (NodeId)obj;
                                // Each event carries the Guid form of a NodeId, in the order the
                                // remote site listed the nodes.
                                OnNodeAdded(nodeId.ToGuid());
                            }
                        }
                    }
                }
                else
                {
                    // Only a failed connection is traced here. A failed admin login returns its
                    // status without a trace from this method.
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Aborting AddNode: can't connect to remote node");
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "AddNode failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        public int DeleteNode(CSNode node)
        {
            // Converts the CSNode to a NodeId and delegates to the NodeId overload below.
            return DeleteNode(NodeId.FromCSNode(node));
        }
        public int SetNode(CSNode node)
        {
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;

            try
            {
                NodeId nodeId = NodeId.FromCSNode(node);

                if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                {
                    RallarexTrace.Trace("Set Node (local node) not implemented");
                }
                else
                {
                    RallarexTrace.Trace("Set Node (remote node) not implemented");
                }
            }
            catch (Exception exception)
            {
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        public int DeleteNode(NodeId nodeId)
        {
            // Removes a remote site from this network. When that site has a cached NodeAccess, it
            // is first told it now stands alone, and the node is then removed locally whether or
            // not that step succeeded. If one node remains, the topology drops to mono-site, and
            // the result is saved. The local node can't be deleted, and an unknown id only
            // produces a trace.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            try
            {
                // The lookup runs before the local-node check, but a local id is refused even when
                // the lookup finds it.
                CSGlobalData toBeDeletedNode = m_NetworkGlobalData.findNode(nodeId);

                if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Cannot delete local node");
                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                }
                else if (toBeDeletedNode != null)
                {
                    if (m_nodeAccess.ContainsKey(nodeId))
                    {
                        NodeAccess nodeAccess = m_nodeAccess[nodeId];

                        CSNetworkGlobalData deleteData = new CSNetworkGlobalData();
                        // The node taken from the shared network data is changed in place to carry
                        // only Local_site. It is removed from that data further down on every path
                        // through this branch that does not throw.
                        toBeDeletedNode.setIntPropertyByName(CSPropertyNames.CSProperty_SiteType, CSSiteType.Local_site);
                        deleteData.addNode(toBeDeletedNode);

                        NetworkGlobalProperties deleteProperties;
                        rallarexStatus = CSTypeMapping.ConvertNetworkGlobalData_ToOxoService(deleteData, out deleteProperties, nodeAccess.oxoServiceFactory);

                        if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                        {
                            try
                            {
                                rallarexStatus = LoginAdminRemote(nodeAccess);
                                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                                {
                                    try
                                    {
                                        // The removed site receives topology 0 together with a
                                        // node list holding only itself as a local site.
                                        deleteProperties.setFieldValueLong("topology", 0);
                                        SetNetworkGlobalPropertiesInvoke setNetworkGlobal = nodeAccess.oxoServiceFactory.CreateSetNetworkGlobalPropertiesInvoke();
                                        setNetworkGlobal.sessionId = nodeAccess.strAdminSessionId;
                                        setNetworkGlobal.networkGlobalProperties = deleteProperties;

                                        RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.setNetworkGlobalProperties");
                                        SetNetworkGlobalPropertiesResult result = nodeAccess.xmlOxoService.setNetworkGlobalProperties(setNetworkGlobal);

                                        // The status from this remote push only drives the trace
                                        // below. It is overwritten by getNodes before the method
                                        // returns.
                                        rallarexStatus = result.status.code;
                                    }
                                    finally
                                    {
                                        LogoutAdminRemote(nodeAccess);
                                    }
                                }
                            }
                            catch (Exception exception)
                            {
                                rallarexStatus = RallarexError.ManageException(exception);
                            }
                        }

                        if (rallarexStatus != ErrorCode.RALLAREX_NO_ERROR)
                        {
                            RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Could not update the deleted site as monosite.");
                            RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "The site will be removed from the rest of the network anyway.");
                        }
                    }

                    // Local removal also happens when there was no NodeAccess and the removed site
                    // was never contacted.
                    m_NetworkGlobalData.removeNode(nodeId);

                    CSGlobalData[] networkNodes;
                    rallarexStatus = m_NetworkGlobalData.getNodes(out networkNodes);

                    // With exactly one node left, its Multi_site bit is cleared and the network
                    // topology becomes MONO_SITE. With two or more nodes left, nothing changes
                    // here.
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR && networkNodes.Length == 1)
                    {
                        CSGlobalData networkNode = networkNodes[0];
                        int siteType, error;
                        networkNode.getIntPropertyByName(CSPropertyNames.CSProperty_SiteType, out siteType, out error);
                        siteType &= ~CSSiteType.Multi_site;
                        networkNode.setIntPropertyByName(CSPropertyNames.CSProperty_SiteType, siteType);
                        m_NetworkGlobalData.setIntPropertyByName(CSPropertyNames.CSProperty_topology, CSTopology.MONO_SITE);
                    }

                    // The cached NodeAccess is dropped before saving, so it is gone even if the
                    // save fails.
                    m_nodeAccess.Remove(nodeId);
                    rallarexStatus = SetNetworkGlobalProperties();

                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        // OnNodeDeleted is raised only when the save succeeds.
                        OnNodeDeleted(nodeId.ToGuid());
                    }
                }
                else
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "No node found with node id : " + nodeId.ToString());
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "DeleteNode failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int FetchLocalNodeProfile()
        {
            // Finds the node flagged Local_site in m_NetworkGlobalData, fills it from the local
            // service's OXO global properties, and records its id as
            // m_NetworkGlobalData.localNodeId. A second local node, or none at all, gives an
            // internal error. Nodes whose site type can't be read, or isn't readable at the
            // current privilege level, are passed over.
            int rallarexStatus = ErrorCode.RALLAREX_NO_ERROR;
            bool foundLocal = false;
            try
            {
                CSGlobalData[] globalData = null;
                m_NetworkGlobalData.getNodes(out globalData);

                int siteType;
                int error;
                foreach (CSGlobalData node in globalData)
                {
                    rallarexStatus = node.getIntPropertyByName(CSPropertyNames.CSProperty_SiteType, out siteType, out error);
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR && CSProperty.IsReadable(error, GetCurrentPrivilageLevel()))
                    {
                        if ((siteType & CSSiteType.Local_site) != 0)
                        {
                            if (foundLocal)
                            {
                                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "More than one local node!?");
                                rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                                break;
                            }
                            foundLocal = true;
 
                            RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.getOXOGlobalProperties");
                            // This uses the ordinary session m_strSessionId and the mapper's own
                            // m_xmlOxoService, not any NodeAccess.
                            OXOGlobalPropertiesResult globalDataResult = m_xmlOxoService.getOXOGlobalProperties(m_strSessionId);
                            rallarexStatus = globalDataResult.status.code;
                            if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                            {
                                OXOGlobalProperties oxoGlobal = globalDataResult.oxoGlobalProperties;
                                // The converted properties are written into the CS node held by
                                // m_NetworkGlobalData, so the shared data itself is updated.
                                rallarexStatus = CSTypeMapping.ConvertOxoGlobalData_NetworkNode(oxoGlobal, node);

                                NodeId localNodeId = NodeId.FromCSGlobalData(node);
                                if (node != null)
                                {
                                    m_NetworkGlobalData.localNodeId = localNodeId;
                                }
                            }
                        }
                    }
                }

                // This is also reached after the break on a second local node. There foundLocal is
                // already true, so that case keeps its internal-error status.
                if (!foundLocal)
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL,"No local node found in network global data.");
                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "FetchLocalNodeProfile failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int FetchRemoteNodeProfile(CSGlobalData node, NodeId nodeId)
        {
            // Fills one remote node from that site's OXO global properties. Missing or unreadable
            // address data gives an internal error. A failed connection, a different factory
            // version, or an exception during the fetch all give RALLAREX_API_VERSION_MISMATCH,
            // which FetchRemoteNodeProfiles treats as "skip this node".
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;

            try
            {
                NodeAccess nodeAccess = null;

                string ipAddress;
                int httpsPort, httpPort, error;

                rallarexStatus = node.getStringPropertyByName(CSPropertyNames.CSProperty_IP_address, out ipAddress, out error);
                // Each of the three properties must be read without error and be readable at the
                // current privilege level. Either failure ends the method with an internal error.
                if (rallarexStatus != ErrorCode.RALLAREX_NO_ERROR || !CSProperty.IsReadable(error, GetCurrentPrivilageLevel()))
                {
                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Couldn't get IP Address for node");
                    return rallarexStatus;
                }
               

                rallarexStatus = node.getIntPropertyByName(CSPropertyNames.CSProperty_HttpPort, out httpPort, out error);
                if (rallarexStatus != ErrorCode.RALLAREX_NO_ERROR || !CSProperty.IsReadable(error, GetCurrentPrivilageLevel()))
                {
                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Couldn't get HTTP port for node");
                    return rallarexStatus;

                }

                rallarexStatus = node.getIntPropertyByName(CSPropertyNames.CSProperty_HttpsPort, out httpsPort, out error);
                if (rallarexStatus != ErrorCode.RALLAREX_NO_ERROR || !CSProperty.IsReadable(error, GetCurrentPrivilageLevel()))
                {
                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Couldn't get HTTPS port for node");
                    return rallarexStatus;
                }

                // A cached NodeAccess is used as it stands, without the version check that new
                // connections go through.
                if (m_nodeAccess.ContainsKey(nodeId))
                {
                    nodeAccess = m_nodeAccess[nodeId];
                }
                else
                {
                    nodeAccess = new NodeAccess();
                    nodeAccess.ipAddress = ipAddress;
                    nodeAccess.httpPort = httpPort;
                    nodeAccess.httpsPort = httpsPort;

                    int subalcstatus = InitRemoteConnection(nodeAccess);
                    if (subalcstatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        // A new connection is cached only when its service factory version matches
                        // the local m_oxoServiceFactory. Otherwise nothing is stored, and the next
                        // call connects again.
                        if (m_oxoServiceFactory.version != nodeAccess.oxoServiceFactory.version)
                        {
                            RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Skipping node with different API version");
                            rallarexStatus = ErrorCode.RALLAREX_API_VERSION_MISMATCH;
                            return rallarexStatus;
                        }

                        m_nodeAccess[nodeId] = nodeAccess;
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Could not connect to remote node");
                        // A connection failure is reported with the same code as a version
                        // mismatch, so FetchRemoteNodeProfiles skips the unreachable node instead
                        // of stopping.
                        rallarexStatus = ErrorCode.RALLAREX_API_VERSION_MISMATCH;
                        return rallarexStatus;
                    }
                }

                try
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.getOXOGlobalPropertiesFromApp");
                    // This call passes FromApp instead of a session id, so no admin login on the
                    // remote site is needed.
                    OXOGlobalPropertiesResult globalDataResult = nodeAccess.xmlOxoService.getOXOGlobalPropertiesFromApp(FromApp);
                    rallarexStatus = globalDataResult.status.code;
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        OXOGlobalProperties oxoGlobal = globalDataResult.oxoGlobalProperties;
                        rallarexStatus = CSTypeMapping.ConvertOxoGlobalData_NetworkNode(oxoGlobal, node);
                    }
                }
                catch (Exception exception)
                {
                    // The status returned by ManageException is discarded in favour of the
                    // mismatch code, again so the caller's loop skips this node.
                    RallarexError.ManageException(exception);
                    rallarexStatus = ErrorCode.RALLAREX_API_VERSION_MISMATCH;
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Failed to get OXOGlobalProperties from remote site : " + exception.ToString());
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "FetchRemoteNodeProfile failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int FetchRemoteNodeProfiles()
        {
            // Walks every node except the local one and fetches each profile. Nodes reporting
            // RALLAREX_API_VERSION_MISMATCH are skipped, and any other error stops the walk and is
            // returned. localNodeId must already be set by FetchLocalNodeProfile; otherwise the
            // local node is not recognised and gets fetched like a remote one.
            int rallarexStatus = ErrorCode.RALLAREX_NO_ERROR;

            RallarexTrace.Trace("Fetching node properties from remote nodes");

            CSGlobalData[] globalData = null;
            m_NetworkGlobalData.getNodes(out globalData);

            foreach (CSGlobalData node in globalData)
            {
                NodeId nodeId = NodeId.FromCSGlobalData(node);
                if (nodeId != null)
                {
                    if (nodeId.Equals(m_NetworkGlobalData.localNodeId))
                    {
                        RallarexTrace.Trace("Skipping local node (already fetched)");
                        continue;
                    }

                    rallarexStatus = FetchRemoteNodeProfile(node, nodeId);
                    
                    if (rallarexStatus == ErrorCode.RALLAREX_API_VERSION_MISMATCH)
                    {
                        RallarexTrace.Trace("Continuing...");
                        rallarexStatus = ErrorCode.RALLAREX_NO_ERROR;                       
                        continue;
                    }
                   
                }
                
                  // A node whose id cannot be built is skipped, because rallarexStatus still holds the
                  // result of the previous node.
                  if(rallarexStatus != ErrorCode.RALLAREX_NO_ERROR)
                    break;
                
            }
            return rallarexStatus;
        }

        //-----------------------------------------------
        public int GetNetworkGlobalProperties(bool localOnly, out CSNetwork network)
        {
            // Loads the whole network into m_NetworkGlobalData and wraps it in a CSNetwork. The
            // steps run in this order: connect, fetch the network properties with m_strSessionId,
            // add a local node if the list is empty, convert, fill the local node, then fill the
            // remote nodes unless localOnly is set.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            network = null;

            try
            {
                RallarexTrace.Trace("GetNetworkGlobalProperties");

                rallarexStatus = InitConnection();
                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.getNetworkGlobalProperties");
                    GetNetworkGlobalPropertiesResult networkResult = m_xmlOxoService.getNetworkGlobalProperties(m_strSessionId);

                    rallarexStatus = networkResult.status.code;
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;

                        NetworkGlobalProperties globalProperties = networkResult.networkGlobalProperties;

                        // If there is no existing node, create the node for the local site.
                        if (globalProperties.getOxoNodes().Length == 0)
                        {
                            // Uses m_localNodeAccess, so the created node carries this site's own
                            // address and ports.
                            CreateNewNode(globalProperties, m_localNodeAccess);
                           
                        }

                        RallarexTrace.Trace("Local NetworkGlobalProperties OK");
                        RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "Received Network Global Data");
                        // Printing happens after any node was added, so the output includes a node
                        // created just above.
                        printNetworkGlobalProperties(networkResult.networkGlobalProperties);

                        // The conversion writes straight into m_NetworkGlobalData, the field that
                        // AddNode, DeleteNode and the fetch methods all work on.
                        rallarexStatus = CSTypeMapping.ConvertNetworkGlobalData_FromOxoService(networkResult.networkGlobalProperties, out m_NetworkGlobalData);
                        if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                        {
                            // FetchLocalNodeProfile must run before FetchRemoteNodeProfiles,
                            // because it sets the localNodeId that the remote pass uses to skip
                            // the local node.
                            rallarexStatus = FetchLocalNodeProfile();
                            if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                            {
                                if (!localOnly)
                                {
                                    rallarexStatus = FetchRemoteNodeProfiles();
                                }

                                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                                {
                                    // network is assigned only when every step returned no error.
                                    // On any failure it stays null.
                                    network = new CSNetwork(m_NetworkGlobalData, this);
                                }
                            }
                        }
                    }
                    else
                    {
                        RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "Cannot retrieved Network Global properties : " + networkResult.status.label);
                        // The service's code and label are recorded through
                        // RallarexError.AddMessageWithError, and that same code is returned.
                        RallarexError.AddMessageWithError(networkResult.status.code, networkResult.status.label);
                    }
                }
                else
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "GetNetworkGlobalProperties: InitConnection failed");
                }

            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "GetNetworkGlobalProperties failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        public int ReReadNodeProfile(NodeId nodeId)
        {
            // Refreshes one node from its site through FetchRemoteNodeProfile. A null id gives
            // RALLAREX_ERROR_INVALID_ARGUMENT, and an id not found in m_NetworkGlobalData gives an
            // internal error. Unlike FetchRemoteNodeProfiles, this method returns a
            // RALLAREX_API_VERSION_MISMATCH from the fetch to the caller unchanged.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;

            RallarexTrace.Trace("ReReadNodeProfile");

            try
            {
                if (nodeId != null)
                {
                    CSGlobalData node = m_NetworkGlobalData.findNode(nodeId);

                    if (node != null)
                    {
                        rallarexStatus = FetchRemoteNodeProfile(node, nodeId);
                    }
                    else
                    {
                        RallarexTrace.Trace("Could not find node with nodeId: " + nodeId.ToString());
                        rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                    }
                }
                else
                {
                    RallarexTrace.Trace("NodeId was null");
                    rallarexStatus = ErrorCode.RALLAREX_ERROR_INVALID_ARGUMENT;
                }
            }
            catch (Exception exception)
            {
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int SetLocalNodeProfile(CSGlobalData cs_global, ref OXOGlobalProperties oxoGlobal)
        {
            // Sends oxoGlobal to the local site's service under the admin session
            // m_strAdminSessionId and returns the service's status code.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            try
            {
                GallaRen.OxoServiceWrapper.RallarexStatus result = null;
                OXOGlobalPropertiesInvoke oglPropertiesInvoke = m_oxoServiceFactory.CreateOXOGlobalPropertiesInvoke();
                oglPropertiesInvoke.oxoGlobalProperties = oxoGlobal;
                oglPropertiesInvoke.sessionId = m_strAdminSessionId;

                RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.setOXOGlobalProperties");
                result = m_xmlOxoService.setOXOGlobalProperties(oglPropertiesInvoke);

                // RALLAREX_NOT_ADMINISTRATOR can mean the admin session timed out. The call is retried
                // exactly once after logging in again, and the second result is returned whatever
                // it is.
                if (result.code == ErrorCode.RALLAREX_NOT_ADMINISTRATOR)
                {
                    // Received RALLAREX_NOT_ADMINISTRATOR, but the session may have timed out
                    // Re-login as admin and retry
                    ReLoginAdmin();
                    // The session id is read again after ReLoginAdmin, so the resend uses whatever
                    // value m_strAdminSessionId holds at that point.
                    oglPropertiesInvoke.sessionId = m_strAdminSessionId;
                    result = m_xmlOxoService.setOXOGlobalProperties(oglPropertiesInvoke);
                }

                rallarexStatus = result.code;
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "SetLocalNodeProfile failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int LoginAdminRemote(NodeAccess nodeAccess)
        {
            // Opens an admin session on the site behind nodeAccess, using the mapper's admin
            // credentials. The session id is stored on nodeAccess only on success; on failure any
            // earlier value is left as it was. AddNode, DeleteNode and SetRemoteNodeProfile each
            // pair a successful call with LogoutAdminRemote in a finally block.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            try
            {
                AdminLogin loginAdmin = new AdminLogin();
                loginAdmin.loginName = m_strAdminLoginName;
                loginAdmin.password = m_strAdminLoginPwd;
                

                RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL,"XmlAdminService.loginAdmin");
                RallarexLogonAdminResult loginResult = nodeAccess.xmlAdminService.loginAdmin(loginAdmin);
                rallarexStatus = loginResult.status.code;
                if(rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                {
                    nodeAccess.strAdminSessionId = loginResult.sessionId;
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "LoginAdminRemote failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private static int LogoutAdminRemote(NodeAccess nodeAccess)
        {
            // Closes the admin session stored on nodeAccess. A null nodeAccess returns the
            // internal-error status without any call. The stored id is cleared only when the
            // service reports success, so after a failed logout it stays in place.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;

            Log log = new Log();
            try
            {
                if (nodeAccess != null)
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlAdminService.logoutAdmin");
                    AdminService.RallarexStatus result = nodeAccess.xmlAdminService.logoutAdmin(nodeAccess.strAdminSessionId);
                    rallarexStatus = result.code;
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        nodeAccess.strAdminSessionId = string.Empty;
                    }
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "LogoutAdminRemote failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private int SetRemoteNodeProfile(CSGlobalData cs_global, NodeId nodeId, ref OXOGlobalProperties oxoGlobal)
        {
            // Sends oxoGlobal to a remote site inside a short admin session: it looks up the
            // site's NodeAccess, logs in, sets the properties, and logs out in a finally block
            // whatever happens.
            int rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
            try
            {
                NodeAccess nodeAccess = null;
                // Any non-success from GetNodeAccess is traced and reported as an internal error,
                // replacing the code that GetNodeAccess returned.
                rallarexStatus = GetNodeAccess(nodeId, true, out nodeAccess);
                if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                {
                    rallarexStatus = LoginAdminRemote(nodeAccess);
                    if (rallarexStatus == ErrorCode.RALLAREX_NO_ERROR)
                    {
                        try
                        {
                            GallaRen.OxoServiceWrapper.RallarexStatus result = null;
                            OXOGlobalPropertiesInvoke oglPropertiesInvoke = nodeAccess.oxoServiceFactory.CreateOXOGlobalPropertiesInvoke();
                            oglPropertiesInvoke.sessionId = nodeAccess.strAdminSessionId;
                            oglPropertiesInvoke.oxoGlobalProperties = oxoGlobal;

                            RallarexTrace.Trace(RallarexErrorLevel_enum.NORMAL_LEVEL, "XmlOxoService.setOXOGlobalProperties");
                            result = nodeAccess.xmlOxoService.setOXOGlobalProperties(oglPropertiesInvoke);
                            rallarexStatus = result.code;
                        }
                        finally
                        {
                            LogoutAdminRemote(nodeAccess);
                        }
                    }
                }
                else
                {
                    RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "nodeAccess object not found for node with id " + nodeId.ToString());
                    rallarexStatus = ErrorCode.RALLAREX_INTERNAL_ERROR;
                }
            }
            catch (Exception exception)
            {
                RallarexTrace.Trace(RallarexErrorLevel_enum.ERROR_LEVEL, "SetRemoteNodeProfile failed : " + exception.ToString());
                rallarexStatus = RallarexError.ManageException(exception);
            }

            return rallarexStatus;
        }

        //-----------------------------------------------
        private static void FixSiteTypes(NetworkGlobalProperties network, NodeId nodeId)
        {
            // Makes nodeId the only local site in the network. Bit 8 is set on every node whose id
            // equals nodeId and cleared on all others, and the remaining bits are kept. Example: a
            // matching node with siteType 4 becomes 12, while a non-matching node with 12 becomes
            // 4.
            long siteType;
            foreach (OXONode node in network.getOxoNodes())
            {
                siteType = node.getFieldValueLong("siteType");
                if (nodeId.Equals(NodeId.FromOXONode(node)))
                {
                    siteType |= 8;
                }
                else
                {
                    siteType &= ~8;
                }
                node.setFieldValueLong("siteType", siteType);
            }
        }
    }
}
