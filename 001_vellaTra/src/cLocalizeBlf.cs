/*
 * Lazily builds one shared localizer the first time Localizer is read. Its culture comes from a
 * numeric "lang" value under the application's base registry key. That value is mapped to a
 * culture name, falling back to en-US when the value is absent or unrecognised, or when reading it
 * fails. If building the localizer throws, m_Localizer stays null, so Localizer returns null and
 * the next read tries again.
 */
using System;

using System.Runtime.InteropServices;

using Microsoft.Win32;


namespace vellaTra
{
	/// <summary>
	/// cLocalizeBlf
	/// </summary>
	[ClassInterface(ClassInterfaceType.None), 
	Guid("5158462F-9E81-4dde-9549-72068C5B91A0"),
	ComVisible(false)]
	public class cLocalizeBlf
	{
		static private cLocalize m_Localizer = null;
		static private string theCulture = string.Empty;
		static private string LANG_VALUE_KEY = "lang";

		#region Constructeur(s)
		public cLocalizeBlf()
		{
		}
		#endregion

		#region Property(s)
		static public cLocalize Localizer
		{
			get 
			{
				InitLocalizer();
				return m_Localizer;
			}
		}
		#endregion

		#region Internal Method(s)
		static private void InitLocalizer()
		{
			if (m_Localizer == null)
			{
				AppCulture();
				try 
				{
					// The culture passed in is the static field AppCulture has just set.
					m_Localizer = new cLocalize (@"label.Resources", theCulture, "res.label");
				} 
				catch {} 
			} 
		}

		static private string AppCulture()
		{
			// Resetting first means an unknown value or a failed read leaves en-US, not the
			// culture from an earlier call.
			theCulture = @"en-US";
			try 
			{
				cRegistry Reg = new cRegistry();
				// The default "9" maps to en-US below, matching the preset culture.
				string value = Reg.GetValue (BlfForm.strBaseRegistryKey, LANG_VALUE_KEY, "9");
				switch (value)
				{
					case "0": theCulture = @"en-GB"; break;
					case "1": theCulture = @"fr-FR"; break;
					case "2": theCulture = @"de-DE"; break;
					case "3": theCulture = @"es-ES"; break;
					case "4": theCulture = @"hu-HU"; break;
					case "5": theCulture = @"pl-PL"; break;
					case "6": theCulture = @"cs-CZ"; break;
					case "7": theCulture = @"nl-NL"; break;
					case "8": theCulture = @"it-IT"; break;
					case "9": theCulture = @"en-US"; break;
					case "10": theCulture = @"pt-PT"; break;
					case "11": theCulture = @"ro-RO"; break;
					case "12": theCulture = @"sk-SK"; break;
					case "13": theCulture = @"sl-SI"; break;
					case "14": theCulture = @"fi-FI"; break;
					case "15": theCulture = @"ru-RU"; break;
					case "16": theCulture = @"zh-CN"; break;
					case "17": theCulture = @"el-GR"; break;
					default: break;
				}
			} 
			catch {}
			return theCulture;
		}
		#endregion
	}
}
