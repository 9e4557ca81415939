/*
 * Holds network-wide data: a table of node data keyed by NodeId, the id of the local node, and
 * three properties created at construction. Nodes are added, replaced, looked up and removed by
 * id, and getNodes hands out an array copied from the table.
 */
using System;
using System.Collections.Generic;

using GallaRen;

namespace JalteVio
{
	public class CSNetworkGlobalData : CSData
	{
		public const string TOPOLOGY = "topology";
		public const string API_VERSION = "apiVersion";
		public const string LIB_VERSION = "libVersion";

		public const int TOPOLOGY_MONOSITE = 0;
		public const int TOPOLOGY_MULTISITE = 1;
		// The site-type bit of the network's reference site, which serves the others
		public const int HQ = (int)NodeSiteType.REFERENCE;

		System.Collections.Hashtable m_nodes;
		NodeId m_localNodeId;

		public CSNetworkGlobalData()
		{
			m_nodes = new System.Collections.Hashtable();

			this.Properties[TOPOLOGY] = new CSPropertyLong(TOPOLOGY_MONOSITE, AccessRights.ReadWriteByAdmin);
			this.Properties[API_VERSION] = new CSPropertyString(" ", AccessRights.ReadOnlyByClient);
			// LIB_VERSION is taken from the executing assembly's version, and clients may only
			// read it.
			this.Properties[LIB_VERSION] = new CSPropertyString(System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString(), AccessRights.ReadOnlyByClient);

		}
		// Liste des noeuds reseau..
		public int getNodes(out CSGlobalData[] nodes)
		{
			int iRet = 0;
			nodes = null;
			try
			{
				CSGlobalData[] arrayNode;
				arrayNode = new CSGlobalData[m_nodes.Count];
				// The array is a copy, so later adds or removes do not change it; Hashtable order
				// is not defined, so node order may vary between calls.
				m_nodes.Values.CopyTo(arrayNode, 0);
				nodes = arrayNode;
			}
			catch
			{
				iRet = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			}

			return iRet;
		}
		// Creation d'un noeud
		public void addNode(CSGlobalData globalData)
		{
			NodeId id = NodeId.FromCSGlobalData(globalData);
			// Adding a node whose id is already present replaces the earlier entry instead of
			// adding a second one.
			m_nodes[id] = globalData;
		}

		public void removeNode(NodeId nodeId)
		{
			m_nodes.Remove(nodeId);
		}

		public CSGlobalData findNode(NodeId nodeId)
		{
			// Returns null when no node has this id, since the Hashtable indexer yields null for a
			// missing key.
			return (CSGlobalData)m_nodes[nodeId];
		}

		public NodeId localNodeId
		{
			get { return m_localNodeId; }
			set { m_localNodeId = value; }
		}
	}
}
