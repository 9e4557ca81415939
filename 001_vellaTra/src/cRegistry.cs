using System;
using System.Runtime.InteropServices;
using Microsoft.Win32;

namespace vellaTra
{
	/// <summary>
	/// Reads and writes named values under a key of one registry root (HKCU by default). A value
	/// that is missing or unreadable gives back the default.
	/// </summary>
	[ComVisible(false)]
	public class cRegistry
	{
		private RegistryKey m_Root;

		public cRegistry() : this(Registry.CurrentUser)
		{
		}

		public cRegistry(RegistryKey root)
		{
			m_Root = root;
		}

		public string GetValue(string szKey, string szName, string szDefault)
		{
			object value = Read(szKey, szName);
			return value == null ? szDefault : value.ToString();
		}

		/// <summary>
		/// A value stored as text is converted; text that is not a number gives the default.
		/// </summary>
		public int GetValue(string szKey, string szName, int iDefault)
		{
			object value = Read(szKey, szName);
			int iValue;
			if (value is int)
			{
				return (int)value;
			}
			if (value != null && int.TryParse(value.ToString(), out iValue))
			{
				return iValue;
			}
			return iDefault;
		}

		public void SetValue(string szKey, string szName, string szValue)
		{
			Write(szKey, szName, szValue == null ? string.Empty : szValue, RegistryValueKind.String);
		}

		public void SetValue(string szKey, string szName, int iValue)
		{
			Write(szKey, szName, iValue, RegistryValueKind.DWord);
		}

		private object Read(string szKey, string szName)
		{
			try
			{
				using (RegistryKey key = m_Root.OpenSubKey(szKey))
				{
					return key == null ? null : key.GetValue(szName);
				}
			}
			catch
			{
				return null;
			}
		}

		/// <summary>
		/// The key is created when missing. A failed write is logged and dropped.
		/// </summary>
		private void Write(string szKey, string szName, object value, RegistryValueKind kind)
		{
			try
			{
				using (RegistryKey key = m_Root.CreateSubKey(szKey))
				{
					key.SetValue(szName, value, kind);
				}
			}
			catch (Exception e)
			{
				if (BlfForm.m_GLog != null)
					BlfForm.m_GLog.Add(TorviRen.Assembly.AOC_BLF, TorviRen.Severity.Error, TorviRen.Category.Application, this.ToString() + " " + szKey + "\\" + szName + ": " + e.Message);
			}
		}
	}
}
