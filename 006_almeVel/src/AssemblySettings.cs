/*
 * Loads an assembly's key/value settings from an <assemblySettings> element in an XML file named
 * after the assembly's file plus ".config", searched for in the process's current directory. The
 * static GetConfig overloads do the loading and turn any failure into a logged null. An instance
 * loads once in its constructor and answers lookups through the indexer, which ProxySettings uses.
 */
using System;
using System.Collections;
using System.Configuration;
using System.IO;
using System.Reflection;
using System.Xml;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace almeVel
{
    public class AssemblySettings
    {
        /// <summary>
        /// Picks the assembly that called this constructor, so each calling library reads its own
        /// config file.
        /// </summary>
        public AssemblySettings()
            : this(Assembly.GetCallingAssembly())
        {
        }

        public AssemblySettings(Assembly asm)
        {
            // Stores null when loading fails; the indexer handles that.
            this.settings = AssemblySettings.GetConfig(asm);
        }

        /// <summary>
        /// Returns an empty string when no config could be loaded or the key is missing, so callers
        /// can test Length or Equals without first checking for a missing file or key.
        /// </summary>
        public string this[string key]
        {
            get
            {
                string result;
                if (this.settings == null)
                {
                    result = string.Empty;
                }
                else
                {
                    // An absent key gives null, which Conversions.ToString passes on and ?? turns
                    // into an empty string.
                    result = Conversions.ToString(this.settings[key]) ?? string.Empty;
                }
                return result;
            }
        }

        public static IDictionary GetConfig()
        {
            IDictionary result;
            try
            {
                result = AssemblySettings.GetConfig(Assembly.GetCallingAssembly());
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception error = ex;
                Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, TorviRen.Severity.svrHigh, TorviRen.Category.catTechnical, "Exception thrown getting AlmeVel Assembly settings");
                Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, TorviRen.Severity.svrHigh, TorviRen.Category.catTechnical, error.ToString());
                result = null;
                ProjectData.ClearProjectError();
            }
            return result;
        }

        public static IDictionary GetConfig(Assembly asm)
        {
            IDictionary result;
            try
            {
                // Example: almeVel.dll is looked for as almeVel.dll.config in the current
                // directory; a missing file throws and ends in a logged null.
                string filename = Path.GetFileName(asm.Location);
                string configPath = Path.Combine(Directory.GetCurrentDirectory(), filename + ".config");
                XmlDocument xmlDocument = new XmlDocument();
                // With no resolver and DTDs prohibited, nothing external is fetched; a file that
                // carries a DTD throws and gives null.
                xmlDocument.XmlResolver = null;
                XmlTextReader reader = new XmlTextReader(configPath);
                reader.DtdProcessing = DtdProcessing.Prohibit;
                reader.XmlResolver = null;
                xmlDocument.Load(reader);
                // Matches anywhere in the document; only the first element is read.
                XmlNodeList nodes = xmlDocument.GetElementsByTagName("assemblySettings");
                foreach (XmlNode xmlNode in nodes)
                {
                    if (Operators.CompareString(xmlNode.LocalName, "assemblySettings", false) == 0)
                    {
                        DictionarySectionHandler dictionarySectionHandler = new DictionarySectionHandler();
                        // The handler turns add, remove and clear children into a dictionary keyed
                        // by each add's key.
                        result = (IDictionary)dictionarySectionHandler.Create(null, null, xmlNode);
                        return result;
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception error = ex;
                Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, TorviRen.Severity.svrHigh, TorviRen.Category.catTechnical, "Exception thrown getting AlmeVel Assembly settings");
                Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, TorviRen.Severity.svrHigh, TorviRen.Category.catTechnical, error.ToString());
                ProjectData.ClearProjectError();
            }
            // Also reached when no element matched.
            result = null;
            return result;
        }

        private IDictionary settings;
    }
}
