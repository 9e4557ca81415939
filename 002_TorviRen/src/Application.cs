/*
 * Exposes to COM the installed application's names and install folder, read from the machine-wide
 * install registry key with built-in defaults. It also manages a per-user Startup-folder shortcut
 * that decides whether the application launches at logon and whether it starts minimized. The
 * registry key is opened once in the constructor, and the name and path values are cached on first
 * read through Settings.GetAttribute. Startup state is stored nowhere else: the getters recompute
 * it on every read from the shortcut's existence and arguments, and SetStartupOptions creates or
 * deletes that file. Every shortcut path comes from getStartupFileName, which may first rename an
 * older shortcut.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using Microsoft.Win32;

namespace TorviRen
{
// ----------------------------------------------------------------------------
// Administrative settings
// ----------------------------------------------------------------------------

    [ClassInterface(ClassInterfaceType.AutoDual)]
    [Guid("D9F2C876-6C5E-4796-804C-2FAB5C37CE4F")]
    [ComVisible(true)]
	public class Application
    {
        private const string _defaultShortName = "PIMphony";
        private const string _defaultCompleteName = "Lormevan PIMphony";
        private const string _defaultExecutable = "aocphone.exe";
        private const string _defaultIcon = "appli.ico";
        private const string _installSection = @"Software\Lormevan\4902\Install";
        private const string _shortNameKeyName = "4902ShortName";
        private const string _completeNameKeyName = "4902Name";
        private const string _pathKeyName = "path";
        private const string _defaultStartupPath = @"Microsoft\Windows\Start Menu\Programs\Startup";

        /// <summary>
        /// Both flags only keep the last value a getter computed; they are recalculated on every
        /// read and nothing else reads them.
        /// </summary>
        private bool _launchAtPCStartup = false;
        private bool _launchMinimized = false;

        private string _shortName;
        private string _completeName;
        private string _path;

        private RegistryKey _machineInstallKey;

        public Application()
        {
            // OpenSubKey opens the key read-only and returns null when the key is absent;
            // Settings.GetAttribute then returns the defaults, so a machine without the key still
            // gets the default names and an empty Path.
            _machineInstallKey = Registry.LocalMachine.OpenSubKey(_installSection);
        }

        [DispId(1)]
        public string ShortName
        {
            get
            {
                // A null field means the value has not been read yet; after the first read it is
                // kept for the life of this object, so later registry changes are not seen.
                if (_shortName == null)
                {
                    _shortName = Settings.GetAttribute(_machineInstallKey, _shortNameKeyName, _defaultShortName);
                }
                return _shortName;
            }
        }

        [DispId(2)]
        public string CompleteName
        {
            get
            {
                if (_completeName == null)
                {
                    _completeName = Settings.GetAttribute(_machineInstallKey, _completeNameKeyName, _defaultCompleteName);
                }
                return _completeName;
            }
        }

        [DispId(3)]
        public string Path
        {
            get
            {
                if (_path == null)
                {
                    // No default is given, so a missing value yields an empty string rather than
                    // null, and the cache is still filled after one read.
                    _path = Settings.GetAttribute(_machineInstallKey, _pathKeyName);
                }
                return _path;
            }
        }

        [DispId(4)]
        public bool LaunchAtPCStartup
        {
            get
            {
                // Where the shell has no Startup folder for this user, getStartupPath gives the
                // fallback folder used when saving.
                string startupPath = getStartupPath();
                if (startupPath == "") {
                    _launchAtPCStartup = false;
                }
                else
                {
                    string fileName = getStartupFileName();
                    // The shortcut's presence alone means launch at startup; its contents are not
                    // checked here.
                    if (System.IO.File.Exists(fileName))
                    {
                        _launchAtPCStartup = true;
                    }
                    else
                    {
                        _launchAtPCStartup = false;
                    }
                }
                return _launchAtPCStartup;
            }
        }

        [DispId(5)]
        public bool LaunchMinimized
        {
            get
            {
                string startupPath = getStartupPath();
                if (startupPath == "")
                {
                    _launchMinimized = false;
                }
                else
                {
                    string fileName = getStartupFileName();
                    if (System.IO.File.Exists(fileName))
                    {
                        ShellLink shellLink = new ShellLink();
                        shellLink.Open(fileName);
                        // The exact text "minimized" written by SetStartupOptions marks a
                        // minimized launch; any other argument, including different letter case,
                        // reads as false.
                        if (shellLink.Arguments == "minimized")
                        {
                            _launchMinimized = true;
                        }
                        else
                        {
                            _launchMinimized = false;
                        }
                    }
                    else
                    {
                        _launchMinimized = false;
                    }
                }
                return _launchMinimized;
            }
        }

        [DispId(6)]
        public void SetStartupOptions(bool launchAtPCStartup, bool launchMinimized)
        {
            // Computed first so the delete branch uses the same name, and so the rename repair in
            // getStartupFileName runs before a new shortcut is saved.
            string fileName = getStartupFileName();
            if (launchAtPCStartup)
            {
                string startupPath = getStartupPath();
                if (startupPath == "")
                {
                    startupPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
                    startupPath += "\\" + _defaultStartupPath;
                }

                // The fallback folder may not exist yet, so it is created before the shortcut is
                // saved into it.
                if (!System.IO.Directory.Exists(startupPath))
                {
                    System.IO.Directory.CreateDirectory(startupPath);
                }

                ShellLink shellLink = new ShellLink();
                shellLink.Description = CompleteName;
                shellLink.WorkingDirectory = Path;
                // Target and icon are resolved under the registry install path; for a Path of
                // C:\App the target is C:\App\aocphone.exe.
                shellLink.Target = Path + "\\" + _defaultExecutable;
                shellLink.IconPath = Path + "\\" + _defaultIcon;
                
                if (launchMinimized)
                {
                    shellLink.Arguments = "minimized";
                }
                else
                {
                    shellLink.Arguments = "";
                }

                shellLink.Save(fileName);
            }
            else
            {
                // Turning startup off removes the shortcut; File.Delete does not throw when the
                // file is already missing.
                System.IO.File.Delete(fileName);
            }
        }

        private string getStartupPath()
        {
            // Environment.GetFolderPath returns an empty string when the special folder is
            // unavailable; the Startup folder under the roaming ApplicationData folder is then
            // used instead.
            string startupPath = Environment.GetFolderPath(Environment.SpecialFolder.Startup);
            if (startupPath == "")
            {
                startupPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\" + _defaultStartupPath;
            }
            return startupPath;
        }

        private string getStartupFileName()
        {
            string startupPath = getStartupPath();
            if (startupPath == "")
            {
                startupPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
                startupPath += "\\" + _defaultStartupPath;
            }

            // The shortcut is named after ShortName: with a Startup folder S and a ShortName of
            // Abc, this gives S\Abc.lnk.
            string fileName = startupPath + "\\" + ShortName + ".lnk";
            // When CompleteName equals one of two fixed values, the block below renames a shortcut
            // named after that complete name to the short-name file and sets its description to
            // ShortName, so even reading LaunchAtPCStartup or LaunchMinimized can move files.
            try
            {
                // AUTO REPAIR
                string completeName = CompleteName;
                if (completeName == "T-Octopus CTI")
                {
                    completeName = startupPath + "\\" + completeName + ".lnk";
                    if (System.IO.File.Exists(completeName))
                    {
                        // File.Move throws when the short-name file already exists; the empty
                        // catch below absorbs that and any other failure, so the name is still
                        // returned and a failed move leaves the old shortcut in place.
                        System.IO.File.Move(completeName, fileName);

                        ShellLink shellLink = new ShellLink();
                        shellLink.Open(fileName);
                        shellLink.Description = ShortName;
                        shellLink.Save();
                    }
                }
                else if (completeName == _defaultCompleteName)
                {
                    completeName = startupPath + "\\" + completeName + ".lnk";
                    if (System.IO.File.Exists(completeName))
                    {
                        System.IO.File.Move(completeName, fileName);

                        ShellLink shellLink = new ShellLink();
                        shellLink.Open(fileName);
                        shellLink.Description = ShortName;
                        shellLink.Save();
                    }
                }
                // FIN DE AUTO REPAIR
            }
            catch (Exception)
            {               
            }

            return fileName;

        }
	}
}
