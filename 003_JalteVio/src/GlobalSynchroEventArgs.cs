/*
 * Event data for GlobalSynchroEvent: a status, a text message and, on the Synchro_Ready event
 * raised by Initialize or FakeInitialize, the reference and node workers. The two-argument
 * constructor leaves both worker fields null.
 */
using System;
using System.Xml.Serialization;
using System.Runtime;
using System.Runtime.InteropServices;


namespace JalteVio
{
	[ComVisible(true),Serializable]
	public class GlobalSynchroEventArgs : EventArgs
	{
		/// <summary>
		/// Starting opens a run, InProgress carries step messages, and Success or Failed report
		/// outcomes.
		/// </summary>
		public enum SynchroStatus {
			Synchro_Ready,
			Synchro_Starting,
			Synchro_Success,
			Synchro_Failed,
			Synchro_InProgress};

		private SynchroStatus m_iStatus;
		private string m_szInfo;
		private CSNodeWorker m_RefNodeWorker;
		private CSNodeWorker[] m_NodeWorkers;

		public GlobalSynchroEventArgs(SynchroStatus iStatus, string szInfo)
		{
			m_iStatus = iStatus;
			m_szInfo = szInfo;
		}
		public GlobalSynchroEventArgs(SynchroStatus iStatus, string szInfo,
			CSNodeWorker refNodeWorker, CSNodeWorker[] nodeWorkers)
		{
			m_RefNodeWorker = refNodeWorker;
			m_NodeWorkers = nodeWorkers;
			m_iStatus = iStatus;
			m_szInfo = szInfo;
		}

		public SynchroStatus Status
		{
			set
			{
				m_iStatus = value;
			}
			get
			{
				return m_iStatus;
			}
		}

		public string Info
		{
			set
			{
				m_szInfo = value;
			}
			get
			{
				return m_szInfo;
			}
		}

		public CSNodeWorker RefNodeWorker
		{
			set
			{
				m_RefNodeWorker = value;
			}
			get
			{
				return m_RefNodeWorker;
			}
		}

		public CSNodeWorker[] NodeWorkers
		{
			set
			{
				m_NodeWorkers = value;
			}
			get
			{
				return m_NodeWorkers;
			}
		}
	}
}
