using System;
using System.Reflection;
using System.Resources;
using System.Runtime.InteropServices;
using System.Collections;
using System.Security.Cryptography;
using System.Windows.Forms ;
using System.Globalization;

	/// <summary>
	/// Localization Class
	/// </summary>
	/// 
	[Guid("F2012E0E-BD56-44c8-8E5B-A632EDB7553C"), ClassInterface(ClassInterfaceType.None) ]
	[ComVisible(false)]
	public class cLocalize
	{
		#region "Constructor"
		/// <summary>
		/// Designed to initialize class at creation time
		/// </summary>
		/// <param name="sAssemblyName">Current assembly</param>
		/// <param name="theCulture">ISO Language Name</param>
		/// <param name="sBaseName">Name of the resource file without extension and language specification.</param>
		public cLocalize(string sAssemblyName, string theCulture, string sBaseName)
		{
			// The resource manager and cache are static, so only the first instance picks the
			// assembly and base name; later instances reuse them and ignore their own arguments.
			if ( rm == null )
				{
					bool exception = false;
					ci = new CultureInfo(theCulture);
					try 
					{
						// This looks for the satellite assembly for the requested culture. Any
						// failure to load it falls back to the executing assembly's resources.
						myAssembly = Assembly.Load(sAssemblyName + ", Culture=" + theCulture);
					} 
					catch 
					{ 
						exception = true;
					}

					if ( exception ) 
					{
						rm = new ResourceManager(sBaseName, Assembly.GetExecutingAssembly());				
					}
					else
					{
						rm = new ResourceManager(sBaseName, myAssembly);		
					}
				}
			}
		#endregion

		#region "Localize Form"
		/// <summary>
		/// Enumerates all Menu Items and replaces their new name
		/// </summary>
		/// <param name="menu">Current Menu</param>
		public void LocalizeMenu(Menu menu)
		{
			// Separators ("-") are left alone. An item with submenus is walked into, but its own
			// text is not translated.
			foreach ( MenuItem item in menu.MenuItems )
			{
				if ( item.MenuItems.Count > 0 ) 
				{
					LocalizeMenu( item );
				}
				else if ( item.Text != "-" )
				{
					item.Text = GetString( item.Text ) ?? item.Text;				
				}
			}
		}
			
		/// <summary>
		/// Enumerates all controls in this control (including subcontrols) and replaces their new name
		/// </summary>
		/// <param name="ctl"></param>
		public void LocalizeControl( Control ctl )
		{
			// Children are translated before their parent, and the walk goes to any depth.
			// Controls with empty text are skipped.
			foreach(Control myControl in ctl.Controls )
			{
				if ( myControl.HasChildren ) LocalizeControl( myControl ) ;

				if ( myControl.Text != string.Empty )
				{
					myControl.Text = GetString( myControl.Text ) ?? myControl.Text ;
				}
			}
		}

		/// <summary>
		/// Enumerates all controls in all form and subforms and replaces their new name
		/// </summary>
		/// <param name="frmForm">The Starting Form</param>
		public void LocalizeForm( Form frmForm )
		{
			// This does the same walk as LocalizeControl, plus the form's own caption.
			frmForm.Text = GetString( frmForm.Text ) ?? frmForm.Text ;

			foreach(Control myControl in frmForm.Controls )
			{
				if ( myControl.HasChildren ) LocalizeControl( myControl ) ;

				if ( myControl.Text != string.Empty )
				{
					myControl.Text = GetString( myControl.Text ) ?? myControl.Text ;
				}
			}

		}

		/// <summary>
		/// Extracts the string based on the string id and initializes a vaariable list of arguments
		/// </summary>
		/// <param name="sId">e.g. M_xxx=Loan Ind-  where M_xxx is the key to be used for localization</param>
		/// <param name="args">Variable list of arguments (corresponds to {0}, {1} in a string)</param>
		/// <returns>The localized string, empty string if none found</returns>
		public string GetString(string sId, params object [] args)
		{
            try
            {
                // This is null when the id has no "=" or a non-numeric key, and then the result is
                // empty. A bad format string or too few args also gives empty text.
                string sValue = GetString(sId);
                if (sValue == null) return string.Empty;
                sValue = string.Format(sValue, args);
                return sValue;
            }
            catch
            {
                return string.Empty ;
            }
		}

		/// <summary>
		/// Extracts the string based on the string id
		/// </summary>
		/// <param name="sId">e.g. M_xxx=Loan Ind-  where M_xxx is the key to be used for localization</param>
		/// <returns>The localized string, null if none found</returns>
		public string GetString(string sId)
		{
            try
            {
                string sValue = null;
                if (sId == null) return sValue;
                // Ids have the form "key=default", for example "2004=Please enter...". Only the
                // text before the first "=" is the key.
                int firstIndexOf = sId.IndexOf("=");
                if (firstIndexOf == -1) return sValue;
                string sKeyValue = sId.Substring(0, firstIndexOf );

                if (IsNumeric(sKeyValue))
                {
                    try
                    {
                        // The first value found for a key is cached in a table shared by all
                        // instances.
                        if ((sValue = (string)m_StringCache[sKeyValue]) == null)
                        {
                            sValue = rm.GetString(sKeyValue, ci);
                            if (sValue != null)
                                m_StringCache.Add(sKeyValue, sValue);
                        }
                    }
                    catch
                    {
                        if (sId.Length > firstIndexOf)
                        {
                            sValue = sId.Substring(firstIndexOf + 1);
                            m_StringCache.Add(sKeyValue, sValue);
                        }
                    }
                    // A key missing from the resources falls back to the text after "=". For
                    // example, "2002=&Add" yields "&Add", and "2002=" yields an empty string.
                    if (sValue == null && sId.Length > firstIndexOf)
                    {
                        sValue = sId.Substring(firstIndexOf + 1);
                        m_StringCache.Add(sKeyValue, sValue);
                    }
                }
                return ( sValue ) ;
            }
            catch
            {
                return string.Empty ;
            }

		}
		#endregion
		
		#region "Private elements"
		private static bool IsNumeric(string theValue)
		{
			try
			{
				// An empty key or one outside the Int32 range fails here. Negative numbers pass.
				Convert.ToInt32(theValue);
				return true;
			}
			catch
			{
				return false;
			}
		}

		static string theCulture = string.Empty;
		static ResourceManager rm = null;
		static CultureInfo ci;
		static Assembly myAssembly ;
		static Hashtable m_StringCache = new Hashtable();
		#endregion
	}
