/*
 * Event arguments carrying one node GUID string in a public field.
 */
using System;

namespace JalteVio
{
	public class NodeEventArgs : EventArgs
	{
		public String m_nodeGuid;

		public NodeEventArgs(String nodeGuid)
		{
			m_nodeGuid = nodeGuid;
		}
	}
}
