/*
 * Writes application log entries through the Enterprise Library Logger, filtered by a per-assembly
 * verbosity held in a shared singleton, and exposes these operations to COM. Add is the single
 * point that checks verbosity and builds the LogEntry. The separator, parameter and context
 * helpers only format a message and pass it to Add. Global switching is a separate setting, kept
 * in the loggingConfiguration section rather than in the singleton.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Practices.EnterpriseLibrary.Logging;
using Microsoft.Practices.EnterpriseLibrary.Logging.Configuration;
using Microsoft.Practices.EnterpriseLibrary.Configuration;
using System.IO;

namespace TorviRen
{

	[ClassInterface(ClassInterfaceType.AutoDual)]
	[Guid("A2991FA9-0556-4d35-88F3-690B0C848605")]
	[ComVisible(true)]
	public class Log
	{
        private const string _configFileName = "loggingConfiguration.config";
        private string _configCompletePath;

        public Log()
        {
            Application app = new Application();
            // The install path is read once from the registry through Application and joined
            // directly to the file name.
            _configCompletePath = app.Path + _configFileName;
        }

        #region Proprietes

        [ComVisible(false)]
		internal class LogState
		{
			private Hashtable m_verbositySettings;
			/// <summary>
			/// A single static instance is shared by every Log object, so a verbosity set through
			/// one Log applies to all of them in the application domain.
			/// </summary>
			public static readonly LogState Instance = new LogState();

			private LogState()
			{
				m_verbositySettings = new Hashtable();

				// Every value of the Assembly enumeration starts at Verbose, so logging is on for
				// each one until SetVerbosity changes it.
				foreach (Assembly assem in Enum.GetValues(typeof(Assembly)))
				{
					m_verbositySettings[assem] = Verbosity.Verbose;
				}
			}

			public void SetVerbosityForAssembly(Assembly assembly, Verbosity verbosity)
			{
				m_verbositySettings[assembly] = verbosity;
			}

			public Verbosity GetVerbosityForAssembly(Assembly Assembly)
			{
                // Only keys seeded in the constructor or set later have an entry; unboxing a
                // missing entry throws instead of returning a default.
                return (Verbosity)m_verbositySettings[Assembly];
			}

		}

        #endregion

        #region Methodes

        [DispId(1)]
		public void Add(Assembly assembly, Severity severity, Category category, string message)
		{
			// Any verbosity other than Verbose for this assembly drops the entry silently.
			if (LogState.Instance.GetVerbosityForAssembly(assembly) == Verbosity.Verbose)
			{
				LogEntry logEntry = new LogEntry();
				// Title and Category carry the enumeration names; for example, an assembly value
				// named Core gives the title Core.
				logEntry.Title = assembly.ToString();
				logEntry.Severity = severity;
                logEntry.Category = category.ToString();
				logEntry.Message = message;
				Logger.Write(logEntry);
			}
		}

		[DispId(2)]
		public void AddSeparator( Assembly assembly, Severity severity, Category category, string message )
		{
			this.Add(assembly, severity, category, "--- " + message + " ---");
		}

		[DispId(3)]
		public void AddSeparatorEnd( Assembly assembly, Severity severity, Category category )
		{
			this.Add(assembly, severity, category , "-----------------------------------");
		}

		[DispId(4)]
		public void AddParameter( Assembly assembly, Severity severity, Category category, Context ctx, string var_name, string var_label, string var_value )
		{
			StringBuilder str = new StringBuilder();

			switch( ctx )
			{
				case Context.Request:
					// Both prefixes are padded to the same width so request and response lines
					// align; for Request, name id, label User and value 42, the message is request
					// | [id] User : 42.
					str.Append("request  | ");
					break;
				case Context.Response:
					str.Append("response | ");
					break;
				default:
					break;
			}

			// The bracketed name is left out when it is null or empty, giving just label : value.
			if( var_name != null && var_name.Length > 0 )
			{
				str.Append("[");
				str.Append(var_name);
				str.Append("] ");
			}

			str.Append(var_label);
			str.Append(" : ");
			str.Append(var_value);

			this.Add(assembly, severity, category, str.ToString());
		}

		[DispId(5)]
		public void AddWithContext( Assembly assembly, Severity severity, Category category, Context ctx, string message )
		{
			switch( ctx )
			{
				case Context.Request:
					this.Add(assembly, severity, category, "request  | " + message);
					break;
				case Context.Response:
					this.Add(assembly, severity, category, "response | " + message);
					break;
				// Any other context passes the message through with no prefix.
				default:
					this.Add(assembly, severity, category, message );
					break;
			}
		}

		[DispId(6)]
		public void SetVerbosity( Assembly assembly, Verbosity verbosity )
		{
			LogState.Instance.SetVerbosityForAssembly( assembly, verbosity );
		}

		[DispId(7)]
		public Verbosity GetVerbosity( Assembly assembly )
		{
			return LogState.Instance.GetVerbosityForAssembly( assembly );
		}

		/// <summary>
		/// Enable or not the logging for the whole applications
		/// </summary>
		/// <param name="verbosity">verbosity wanted</param>
		[DispId(8)]
		public void SetGlobalVerbosity( Verbosity verbosity )
		{
			// The section is read, changed and written back through ConfigurationManager rather
			// than only changed in memory; every verbosity other than Verbose turns logging off.
			LoggingSettings settings = (LoggingSettings)ConfigurationManager.GetConfiguration("loggingConfiguration"); 
			settings.LoggingEnabled = ( verbosity == Verbosity.Verbose );
            ConfigurationManager.WriteConfiguration("loggingConfiguration", settings);
		}

		/// <summary>
		/// Looks for the global verbosity
		/// </summary>
		/// <returns></returns>
		[DispId(9)]
		public Verbosity GetGlobalVerbosity()
		{
			LoggingSettings settings = (LoggingSettings)ConfigurationManager.GetConfiguration("loggingConfiguration");
			// Only these two values come back, whatever the per-assembly settings are.
			if( !settings.LoggingEnabled )
			{
				return Verbosity.Silent;
			}
			return Verbosity.Verbose;
		}

        #endregion

        #region Méthodes Utilitaires

		private string RootFileName( string fileName )
		{
			// Converti les variables d'environnement en leur valeur
			StringBuilder fn = new StringBuilder( fileName );
			// Each %NAME% token is replaced by that environment variable's value; with TEMP set to
			// C:\Tmp, %TEMP%\app.log becomes C:\Tmp\app.log.
			foreach( Match var in Regex.Matches(fileName, @"%(.*?)%", RegexOptions.Compiled) )
			{
				string var_value = Regex.Replace(var.Value, @"%(.*?)%",
					Environment.GetEnvironmentVariable(var.Value.Trim('%')),
					RegexOptions.Compiled);
				fn.Replace(var.Value, var_value);
			}

			// Mise à jour du chemin comptet
			string fileNameComplete = fn.ToString();
			// Relative names are resolved against the application domain's base directory, not the
			// current directory.
			if( !Path.IsPathRooted(fileNameComplete) )
			{
				fileNameComplete = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, fileNameComplete);
			}

			// Création des répertoires s'ils n'existent pas
			string directory = Path.GetDirectoryName(fileNameComplete);
			// Missing folders along the path are created, so the returned file can be opened for
			// writing straight away.
			if( directory != null &&
				directory.Length > 0 &&
				!Directory.Exists(directory) )
			{
				Directory.CreateDirectory(directory);
			}

			return fileNameComplete;
		}

        #endregion
    }
}
