/*
 * Event data for one site's status: its guid, an integer status and a text.
 * CSPhoneBookSynchronizer re-raises these from its workers unchanged, with itself as sender.
 */
using System;
using System.Xml.Serialization;
using System.Runtime;
using System.Runtime.InteropServices;


namespace JalteVio
{
	[ComVisible(true),Serializable]
	public class SiteStatusEventArgs : EventArgs
	{
		private string m_szGuid;
		private int m_iStatus;
		private string m_szInfo;

		public SiteStatusEventArgs(string szGuid, int iStatus, string szInfo)
		{
			m_szGuid = szGuid;
			m_iStatus = iStatus;
			m_szInfo = szInfo;
		}

		public string Guid
		{
			set
			{
				m_szGuid = value;
			}
			get
			{
				return m_szGuid;
			}
		}

		public int Status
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
	}
}
