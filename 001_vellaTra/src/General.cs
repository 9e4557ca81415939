/*
 * Helpers built around a machine-wide install registry key. GetConfigFileName makes sure a
 * per-user application-data folder named from that key exists and returns the path of a config
 * file inside it. CustomizeString swaps a fixed product name in text for a short name read from
 * the same key. GetIntFromString parses only the leading decimal digits of a string.
 */
using System;
using System.IO;
using Microsoft.Win32;
using System.Runtime.InteropServices;

namespace vellaTra
{
    /// <summary>
    /// Summary description for General.
    /// </summary>
    [ComVisible(false)]   
	public class General
	{
		const string strAppNameRegistryKey = @"SOFTWARE\Lormevan\4902\Install";

		public static string GetConfigFileName()
		{
			cRegistry Reg = new cRegistry (Registry.LocalMachine);

			string folder = System.Environment.GetFolderPath (System.Environment.SpecialFolder.ApplicationData);
			// The folder name comes from the machine-wide install key, falling back to "Lormevan
			// PIMphony" when the value is missing.
			string appName = Reg.GetValue (strAppNameRegistryKey, "4902Name", "Lormevan PIMphony"); 
			string path = System.IO.Path.Combine (folder, appName);
			// Creating the folder here lets callers write the returned file path without preparing
			// the directory themselves.
			if (System.IO.Directory.Exists (path) == false)
			{
				System.IO.Directory.CreateDirectory (path);
			}

			string filename = System.IO.Path.Combine (path, @"Blf.config");
			return filename;
		}

		public static int GetIntFromString (string strToConvert)
		{
			bool convert = true;
			int step = 0;
			string strConverted = string.Empty;
			// Each pass converts one character. A non-digit, or an index past the end of the
			// string, throws and ends the loop; for example "12ab" stops at step 2 and returns 12.
			while (convert)
			{
				try
				{
					Convert.ToInt32(strToConvert[step].ToString());
					step ++;
				}
				catch
				{
					convert = false;
					strConverted = strToConvert.Substring(0, step);
					// When there is no leading digit, including an empty string or a leading sign,
					// the result is 0. A run of digits too long for an int still throws at the
					// final conversion.
					if (strConverted == string.Empty) strConverted = "0";
				}
			}
			return Convert.ToInt32(strConverted);
		}

		public static string CustomizeString (string strToCustomize)
		{
			string strRetval = strToCustomize;
			// Any failure while reading the registry or replacing text leaves the original string
			// unchanged.
			try
			{
				cRegistry Reg = new cRegistry (Registry.LocalMachine);
				string strCustomized = Reg.GetValue (strAppNameRegistryKey, "4902ShortName", "PIMphony");
				strRetval = strToCustomize.Replace ("PIMphony", strCustomized);
			}
			catch {}
			return strRetval;
		}
	}
}
