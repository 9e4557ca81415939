/*
 * Exposes a network's nodes under a caller's privilege level: getNodes asks CSNetworkGlobalData
 * for the raw node data and wraps each entry in a CSNode, flagging the local node so that only
 * remote nodes switch to AccessControlRemote.
 */
using System;

using GallaRen;

namespace JalteVio
{
	public class CSNetwork : CSPropertyAccessor
	{
		CSNetworkGlobalData m_network;
		IQueryPrivilageLevel m_privilage;

		public CSNetwork(CSNetworkGlobalData network, IQueryPrivilageLevel privilage)
			: base(network, privilage)
		{
			m_network = network;
			m_privilage = privilage;
		}

		public int getNodes(out CSNode[] nodes)
		{
			nodes = null;
			int ecode = ErrorCodes.ECODE_PARAMETER_NOT_AVAIL;
			if (m_network != null)
			{
				CSGlobalData[] dataNodes;
				ecode = m_network.getNodes(out dataNodes);
				if (ecode == ErrorCodes.ECODE_OK)
				{
					nodes = new CSNode[dataNodes.Length];
					for (int i=0; i < dataNodes.Length; i++)
					{
						CSGlobalData globalData = dataNodes[i];
						NodeId otherId = NodeId.FromCSGlobalData(globalData);
						bool isLocal = otherId.Equals(m_network.localNodeId);
						nodes[i] = new CSNode(globalData, m_privilage, isLocal);
					}
				}
			}
			else
			{
				// A missing network reports ECODE_NOT_AVAIL rather than the initial
				// ECODE_PARAMETER_NOT_AVAIL.
				ecode = ErrorCodes.ECODE_NOT_AVAIL;
			}
			return ecode;
		}

	}
}
