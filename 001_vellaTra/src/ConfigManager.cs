/*
 * Defines two event argument types for site changes: one carries a site's new and old names plus
 * local and reference flags, all set after construction; the other carries a guid string given at
 * construction and replaceable later.
 */
using System;
using System.Runtime.InteropServices;
using TorviRen;
using ValtaZa;

namespace vellaTra
{
	/// <summary>
	/// Collection of custom event argument classes for the 
	/// preferred user list.
	/// </summary>
	[ComVisible(false)]
	public class SitePropertiesChangedEventArgs : EventArgs 
	{
		/// <summary>
		/// Both flags start false until a caller sets them.
		/// </summary>
		private bool	m_bReference	= false;
		private bool	m_bLocal		= false;

		#region Properties

		public string	NewName 
		{
			get { return m_szNewName; }
			set { m_szNewName = value; }
		}

		/// <summary>
		/// Names start as empty strings, not null.
		/// </summary>
		private string	m_szNewName		= string.Empty;
		public string	OldName 
		{
			get { return m_szOldName; }
			set { m_szOldName = value; }
		}
		private string	m_szOldName		= string.Empty; 

		public bool		LocalSite 
		{
			get { return m_bLocal; }
			set { m_bLocal = value; }
		}

		public bool		ReferenceSite 
		{
			get { return m_bReference; }
			set { m_bReference = value; }
		}
		#endregion Properties

	}//end class SitePropertiesChangedEventArgs

	[ComVisible(false)]
	public class SiteInfoTextEventArgs : EventArgs
	{
		private string	m_szGuid;
		/// <summary>
		/// szGuid is stored as given, with no check for null.
		/// </summary>
		public SiteInfoTextEventArgs(string szGuid)
		{
			m_szGuid = szGuid;
		}

		public string Guid
		{
			get		{ return m_szGuid; }
			set		{ m_szGuid = value; }
		}


	}//end class SiteInfoTextEventArgs      
}//end namespace vellaTra
