/*
 * A COM-visible holder of one phone book contact, made of a directory number, a last name and a
 * first name, each starting as an empty string.
 */
using System;

using GallaRen;

namespace JalteVio
{
	/// <summary>
	/// AutoDual exposes the class's members to COM clients through a dual interface under the fixed
	/// GUID.
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
	[System.Runtime.InteropServices.GuidAttribute("B60B7F1C-3924-459e-9B76-8D7C6339C731")]
	[System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class CSPhoneBook : IDisposable
	{
		private string m_strDirNumber;
		private string m_strLastName;
		private string m_strFirstName;

		public CSPhoneBook()
		{
			m_strDirNumber = string.Empty;
			m_strLastName = string.Empty;
			m_strFirstName = string.Empty;
		}

		/// <summary>
		/// Sets the directory number
		/// </summary>
		public string DirNumber
		{
			get{return m_strDirNumber;}
			set{m_strDirNumber = value;}
		}
		/// <summary>
		/// Sets the name
		/// </summary>
		public string LastName
		{
			get{return m_strLastName;}
			set{m_strLastName = value;}
		}
		/// <summary>
		/// Sets the first name
		/// </summary>
		public string FirstName
		{
			get{return m_strFirstName;}
			set{m_strFirstName = value;}
		}

		/// <summary>
		/// Dispose only resets the three strings to empty; the finalizer calls it too, so it may
		/// run more than once.
		/// </summary>
		public void Dispose()
		{
			m_strDirNumber = string.Empty;
			m_strLastName = string.Empty;
			m_strFirstName = string.Empty;
		}

		~CSPhoneBook()
		{
			this.Dispose();
		}

	}
}
