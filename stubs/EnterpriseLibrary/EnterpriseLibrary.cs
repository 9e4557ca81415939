// Stand-in for Enterprise Library Logging (Microsoft.Practices.EnterpriseLibrary), which no registry
// serves. It holds only the members TorviRen's Log.cs calls: an entry is appended as one line to
// the log file, and the "loggingConfiguration" section is one attribute kept in a file beside it.
// Both files are in the user's home folder: aocphone.log and loggingConfiguration.config.
using System;
using System.IO;
using System.Xml;

namespace Microsoft.Practices.EnterpriseLibrary.Logging
{
    public class LogEntry
    {
        public string Title;
        public Enum Severity;
        public string Category;
        public string Message;
    }

    public static class Logger
    {
        private static readonly object _lock = new object();

        public static string LogFile
        {
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "aocphone.log"); }
        }

        public static void Write(LogEntry entry)
        {
            Configuration.LoggingSettings settings =
                (Configuration.LoggingSettings)EnterpriseLibrary.Configuration.ConfigurationManager.GetConfiguration("loggingConfiguration");
            if (!settings.LoggingEnabled)
            {
                return;
            }
            string line = string.Format("{0:yyyy-MM-dd HH:mm:ss.fff} | {1} | {2} | {3} | {4}",
                DateTime.Now, entry.Title, entry.Severity, entry.Category, entry.Message);
            // Several processes (the start, plug-in hosts, test runs) append to the same file.
            lock (_lock)
            using (FileStream file = new FileStream(LogFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite))
            using (StreamWriter writer = new StreamWriter(file))
            {
                writer.WriteLine(line);
            }
        }
    }
}

namespace Microsoft.Practices.EnterpriseLibrary.Logging.Configuration
{
    public class LoggingSettings
    {
        public bool LoggingEnabled = true;
    }
}

namespace Microsoft.Practices.EnterpriseLibrary.Configuration
{
    using Microsoft.Practices.EnterpriseLibrary.Logging.Configuration;

    public static class ConfigurationManager
    {
        private static string FileOf(string section)
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), section + ".config");
        }

        public static object GetConfiguration(string section)
        {
            LoggingSettings settings = new LoggingSettings();
            string file = FileOf(section);
            if (File.Exists(file))
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(file);
                settings.LoggingEnabled = doc.DocumentElement.GetAttribute("loggingEnabled") != "false";
            }
            return settings;
        }

        public static void WriteConfiguration(string section, object value)
        {
            LoggingSettings settings = (LoggingSettings)value;
            File.WriteAllText(FileOf(section),
                "<" + section + " loggingEnabled=\"" + (settings.LoggingEnabled ? "true" : "false") + "\" />");
        }
    }
}
