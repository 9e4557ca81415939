/*
 * Stores and reads application settings in the Windows registry under a path built from a root
 * subkey, a company name and an application name, with an optional section appended. The instance
 * keeps the hive and these three parts as state, and each property setter rebuilds the cached path
 * from them. Every read, write and delete turns the hive into a RegistryKey root and opens that
 * path. The ...FromHKey and ...ToHKey methods first overwrite the instance's hive and application
 * name, so later calls on the same instance keep using them. GetDwordRegistryValue and IsUserAdmin
 * do not read the instance state.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System;
using System.Diagnostics;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security;

namespace aocutils
{
    public class CRegSettings
    {
        /// <summary>
        /// The values are the Win32 predefined root handles 0x80000000 through 0x80000006 read as
        /// signed 32-bit integers, so they form one contiguous range, which the hKey setter relies
        /// on.
        /// </summary>
        public enum CST_HKEY : int
        {
            HKEY_CLASSES_ROOT = -2147483648,
            HKEY_CURRENT_USER = -2147483647,
            HKEY_LOCAL_MACHINE = -2147483646,
            HKEY_USERS = -2147483645,
            HKEY_PERFORMANCE_DATA = -2147483644,
            HKEY_CURRENT_CONFIG = -2147483643,
            HKEY_DYN_DATA = -2147483642
        }

        const short REG_CREATED_NEW_KEY = 1;
        const short REG_OPENED_EXISTING_KEY = 2;
        const short REG_OPTION_RESERVED = 0;
        const short REG_OPTION_NON_VOLATILE = 0;
        const short REG_OPTION_VOLATILE = 1;
        const short REG_OPTION_CREATE_LINK = 2;
        const short REG_OPTION_BACKUP_RESTORE = 4;
        const int delete = 65536;
        const int READ_CONTROL = 131072;
        const int WRITE_DAC = 262144;
        const int WRITE_OWNER = 524288;
        const int SYNCHRONIZE = 1048576;
        const int STANDARD_RIGHTS_READ = READ_CONTROL;
        const int STANDARD_RIGHTS_WRITE = READ_CONTROL;
        const int STANDARD_RIGHTS_EXECUTE = READ_CONTROL;
        const int STANDARD_RIGHTS_REQUIRED = 983040;
        const int STANDARD_RIGHTS_ALL = 2031616;
        const short SPECIFIC_RIGHTS_ALL = -1;
        const short KEY_QUERY_VALUE = 1;
        const short KEY_SET_VALUE = 2;
        const short KEY_CREATE_SUB_KEY = 4;
        const short KEY_ENUMERATE_SUB_KEYS = 8;
        const short KEY_NOTIFY = 16;
        const short KEY_CREATE_LINK = 32;
        /// <summary>
        /// Read access is STANDARD_RIGHTS_READ plus query, enumerate and notify: 131072 + 1 + 8 +
        /// 16 = 131097.
        /// </summary>
        const int KEY_READ = 131097;
        /// <summary>
        /// Write access is STANDARD_RIGHTS_WRITE plus set value and create subkey: 131072 + 2 + 4 =
        /// 131078.
        /// </summary>
        const int KEY_WRITE = 131078;
        /// <summary>
        /// Full access is STANDARD_RIGHTS_REQUIRED plus all six key rights: 983040 + 63 = 983103.
        /// </summary>
        const int KEY_ALL_ACCESS = 983103;
        const int KEY_EXECUTE = 131097;

        /// <summary>
        /// These bind the ANSI entry points by their exact names. VBByRefStr passes the string by
        /// reference as an ANSI buffer.
        /// </summary>
        [DllImport("advapi32.dll", EntryPoint = "RegOpenKeyExA", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        private static extern int RegOpenKeyEx(int hKey, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpSubKey, int ulOptions, int samDesired, ref int phkResult);

        [DllImport("advapi32.dll", EntryPoint = "RegQueryValueExA", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        private static extern int RegQueryValueEx(int hKey, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpValueName, int lpReserved, ref int lpType, ref long lpData, ref int lpcbData);

        [DllImport("advapi32.dll", EntryPoint = "RegCloseKey", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        private static extern int RegCloseKey(int hKey);

        const short ERROR_SUCCESS = 0;
        const short ERROR_MORE_DATA = 234;
        const short REG_SZ = 1;

        /// <summary>
        /// Holds a CST_HKEY value as an int. The hKey setter keeps it inside the enum range.
        /// </summary>
        int m_HKey;
        string m_MSubKey;
        string m_Company;
        string m_AppName;
        /// <summary>
        /// Cached full path of the application key. It must be rebuilt by SubKeyNew whenever the
        /// root subkey, company or application name changes, because every registry call reads this
        /// field and not the parts.
        /// </summary>
        string m_sSubKey;
        const string defCompany = "Lormevan";
        int defHKey;
        const string defMSubKey = "Software";
        TorviRen.Log MyGLog;

        /// <summary>
        /// Resets hive, root subkey, company and application name to their defaults, then rebuilds
        /// the cached path. Because it copies defHKey, that field must already be set.
        /// </summary>
        void Initialize()
        {
            m_HKey = defHKey;
            m_MSubKey = defMSubKey;
            m_Company = defCompany;
            // The application name defaults to the host application's ProductName (this library's
            // own where the host is not a .NET program), so the path depends on its version resource.
            m_AppName = FileVersionInfo.GetVersionInfo((Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly()).Location).ProductName;
            SubKeyNew();
        }

        public CRegSettings()
        {
            // This has to run before Initialize. Otherwise m_HKey would be copied as 0, which
            // matches no root, and every later registry call would have no base key to open.
            defHKey = unchecked((int)CST_HKEY.HKEY_CURRENT_USER);
            MyGLog = new TorviRen.Log();
            Initialize();
        }

        public CST_HKEY hKey
        {
            get
            {
                //-----------------------------------------------------------------
                //called when returning the Current Handle Key (see Help for theses constants)
                //-----------------------------------------------------------------
                CST_HKEY hKey = (CST_HKEY)m_HKey;
                return hKey;
            }
            set
            {
                // An out-of-range value falls back to the default hive. For example, 0 selects
                // HKEY_CURRENT_USER.
                if (value >= CST_HKEY.HKEY_CLASSES_ROOT & value <= CST_HKEY.HKEY_DYN_DATA)
                {
                    m_HKey = (int)value;
                }
                else
                {
                    m_HKey = defHKey;
                }
            }
        }

        public string MSubKey
        {
            get
            {
                string MSubKey = m_MSubKey;
                return MSubKey;
            }
            set
            {
                // Null and empty strings both have length 0 and restore the default. A value of
                // only spaces passes this check and trims to an empty path segment.
                if (Strings.Len(value) != 0)
                {
                    m_MSubKey = Strings.Trim(value);
                }
                else
                {
                    m_MSubKey = defMSubKey;
                }
                // The path is rebuilt here so that the next registry call uses the new segment.
                SubKeyNew();
            }
        }

        public string Company
        {
            get
            {
                string Company = m_Company;
                return Company;
            }
            set
            {
                if (Strings.Len(value) != 0)
                {
                    m_Company = Strings.Trim(value);
                }
                else
                {
                    m_Company = defCompany;
                }
                SubKeyNew();
            }
        }

        public string AppName
        {
            get
            {
                string AppName = m_AppName;
                return AppName;
            }
            set
            {
                if (Strings.Len(value) != 0)
                {
                    m_AppName = Strings.Trim(value);
                }
                else
                {
                    // An empty value restores the same product-name default that Initialize uses.
                    m_AppName = FileVersionInfo.GetVersionInfo((Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly()).Location).ProductName;
                }
                SubKeyNew();
            }
        }

        /// <summary>
        /// Maps a CST_HKEY to the matching static RegistryKey root. The result comes back through
        /// rKey. Values not in the enum give null.
        /// </summary>
        private bool convertWIN322NETRegistryKey(CST_HKEY HKey, ref Microsoft.Win32.RegistryKey rKey)
        {
            //converts the old HKEY constants into the new RegistryKey members
            switch (HKey)
            {
                case CST_HKEY.HKEY_CLASSES_ROOT:
                    rKey = Registry.ClassesRoot;
                    break;
                case CST_HKEY.HKEY_CURRENT_USER:
                    rKey = Registry.CurrentUser;
                    break;
                case CST_HKEY.HKEY_LOCAL_MACHINE:
                    rKey = Registry.LocalMachine;
                    break;
                case CST_HKEY.HKEY_USERS:
                    rKey = Registry.Users;
                    break;
                case CST_HKEY.HKEY_PERFORMANCE_DATA:
                    rKey = Registry.PerformanceData;
                    break;
                case CST_HKEY.HKEY_CURRENT_CONFIG:
                    rKey = Registry.CurrentConfig;
                    break;
                case CST_HKEY.HKEY_DYN_DATA:
                    rKey = Registry.PerformanceData;
                    break;
                default:
                    rKey = null;
                    break;
            }
            // The result is true on every path, so callers that ignore it lose nothing.
            return true;
        }

        /// <summary>
        /// Removes one value, or a whole section, under the current application path. Any exception
        /// is logged and swallowed, so the method reports true even when nothing was deleted.
        /// </summary>
        public bool DeleteSetting(string Section, string Key = "")
        {
            //-----------------------------------------------------------------
            //called when deleting a Settings (see Help for theses constants)
            //-----------------------------------------------------------------
            Microsoft.Win32.RegistryKey rKey = null;
            try
            {
                convertWIN322NETRegistryKey((CST_HKEY)m_HKey, ref rKey);
                Microsoft.Win32.RegistryKey sKey;
                //If the key passed is empty, only the section is deleted from the Application key
                if (Key.Length > 0)
                {
                    //opens the Current Section for the given Application
                    sKey = rKey.OpenSubKey(SubKey(Section), true);
                    // A missing section opens as null, and then nothing is deleted.
                    if (sKey != null)
                    {
                        //special case when trying to delete the whole content of a key with *
                        if (Operators.CompareString(Key, "*", false) == 0) Key = null;
                        // Deleting a value that does not exist throws, and the handler below logs
                        // it like any other failure.
                        sKey.DeleteValue(Key);
                        sKey.Close();
                    }
                }
                else
                {
                    // With no Key, the Section subkey of the application key is removed with
                    // all its values.
                    Microsoft.Win32.RegistryKey appKey = rKey.OpenSubKey(SubKey(""), true);
                    if (appKey != null)
                    {
                        // This removes the section and every subkey beneath it. A missing section
                        // throws and is logged by the handler below.
                        appKey.DeleteSubKeyTree(Section);
                        appKey.Close();
                    }
                }
            }
            catch (Exception exc)
            {
                ProjectData.SetProjectError(exc);
                Exception ex = exc;
                MyGLog.Add(TorviRen.Assembly.aocUtils, TorviRen.Severity.Error, TorviRen.Category.api, ex.ToString());
                ProjectData.ClearProjectError();
            }

            // Always true, whether or not the deletion took effect.
            return true;
        }

        public bool DeleteKey(int hKey, string AppName, string Section, string Key = "")
        {
            // These assignments stay on the instance, so later calls without a hive or name use
            // this hive and application name. An empty AppName restores the product-name default.
            this.hKey = (CST_HKEY)hKey;
            this.AppName = AppName;

            bool functionReturnValue = false;

            int hNewKey = 0;

            Microsoft.Win32.RegistryKey rKey = null;
            convertWIN322NETRegistryKey((CST_HKEY)m_HKey, ref rKey);

            // Unlike DeleteSetting, this has no handler. A missing section, a missing value or
            // missing rights raise an exception to the caller.
            if (Strings.Len(Key) != 0)
            {
                //opens the Current Section for the given Application
                Microsoft.Win32.RegistryKey sKey = rKey.OpenSubKey(SubKey(Section), true);
                //special case when trying to delete the whole content of a key with *
                if (Operators.CompareString(Key, "*", false) == 0) Key = null;
                sKey.DeleteValue(Key);
                sKey.Close();
            }
            else
            {
                Microsoft.Win32.RegistryKey appKey = rKey.OpenSubKey(SubKey(""), true);
                appKey.DeleteSubKeyTree(Section);
                appKey.Close();

            }

            // hNewKey is never changed, so the result is true whenever the method reaches this
            // point.
            functionReturnValue = (hNewKey == 0);

            return functionReturnValue;
        }

        public bool IsUserAdmin(int hKey, string AppName, string Section)
        {
            bool IsUserAdmin = false;
            Microsoft.Win32.RegistryKey rKey = null;
            // This checks the hive given by hKey; the AppName and Section parameters are not used.
            convertWIN322NETRegistryKey((CST_HKEY)hKey, ref rKey);
            try
            {

                // Opening Software for writing in a hive the user cannot change raises
                // SecurityException, which yields false. Any other exception propagates to the
                // caller.
                Microsoft.Win32.RegistryKey appKey = rKey.OpenSubKey(defMSubKey, true);

                IsUserAdmin = true;

                appKey.Close();
            }
            catch (SecurityException secExc)
            {
                ProjectData.SetProjectError(secExc);
                SecurityException ex = secExc;
                IsUserAdmin = false;
                ProjectData.ClearProjectError();
            }
            return IsUserAdmin;
        }

        public string GetSettingFromHKey(int hKey, string AppName, string Section, string Key, string strDefault = "")
        {
            // This changes the instance's hive and application name before reading, as in
            // DeleteKey.
            this.hKey = (CST_HKEY)hKey;
            this.AppName = AppName;

            //load the registry
            string GetSettingFromHKey = GetSetting(Section, Key, strDefault);
            return GetSettingFromHKey;

        }


        public string GetSettingLongFromHKey(int hKey, string AppName, string Section, string Key, string strDefault = "")
        {
            this.hKey = (CST_HKEY)hKey;
            this.AppName = AppName;

            //load the registry
            string GetSettingLongFromHKey = Conversions.ToString(GetSettingLong(Section, Key, strDefault));
            return GetSettingLongFromHKey;

        }
        /// <summary>
        /// Reads a value as an integer. Returns -1 when the section or the value is missing. The
        /// string default is accepted but not consulted.
        /// </summary>
        public int GetSettingLong(string Section, string Key, string strDefault = "")
        {
            //-----------------------------------------------------------------
            //called when reading a Setting (see Help for theses constants)
            //-----------------------------------------------------------------
            int GetSettingLong = -1;

            Microsoft.Win32.RegistryKey rKey = null;
            convertWIN322NETRegistryKey((CST_HKEY)m_HKey, ref rKey);
            Microsoft.Win32.RegistryKey appKey = null;

            try
            {
                // A failure to open is swallowed silently with no log entry, and appKey stays
                // null, which gives -1.
                appKey = rKey.OpenSubKey(SubKey(Section), false);
                if (Operators.CompareString(Key, "*", false) == 0) Key = null;
            }
            catch (Exception exc)
            {
                ProjectData.SetProjectError(exc);
                Exception ex = exc;
                //key does not exist (don't do noth)
                ProjectData.ClearProjectError();
            }

            if (appKey != null)
            {
                // Only the open is guarded. A stored string that cannot convert to an integer,
                // such as "abc", throws to the caller. The text "42" or a DWORD 42 both give 42.
                if (Operators.ConditionalCompareObjectNotEqual(appKey.GetValue(Key), null, false))
                {
                    GetSettingLong = Conversions.ToInteger(appKey.GetValue(Key));
                }

                appKey.Close();
            }

            return GetSettingLong;
        }

        /// <summary>
        /// Returns the stored value as text, or strDefault when the section or value is missing or
        /// any registry error occurs.
        /// </summary>
        public string GetSetting(string Section, string Key, string strDefault = "")
        {
            //-----------------------------------------------------------------
            //called when reading a Setting (see Help for theses constants)
            //-----------------------------------------------------------------
            string GetSetting = strDefault;

            Microsoft.Win32.RegistryKey rKey = null;
            convertWIN322NETRegistryKey((CST_HKEY)m_HKey, ref rKey);
            Microsoft.Win32.RegistryKey appKey = null;
            try
            {
                appKey = rKey.OpenSubKey(SubKey(Section), false);

                //special case when trying to read the default value of a key with *
                if (Operators.CompareString(Key, "*", false) == 0) Key = null;

                if (appKey != null)
                {
                    if (Operators.ConditionalCompareObjectNotEqual(appKey.GetValue(Key), null, false))
                    {
                        // Non-string values are converted to text, so a DWORD 42 reads as "42".
                        GetSetting = Conversions.ToString(appKey.GetValue(Key));
                    }

                    appKey.Close();
                }

            }
            catch (Exception exc)
            {
                ProjectData.SetProjectError(exc);
                Exception ex = exc;
                // The log entry records the section, key, company and application name, so that
                // the failing path can be rebuilt from the log.
                MyGLog.Add(TorviRen.Assembly.aocUtils, TorviRen.Severity.Error, TorviRen.Category.api, "GetSetting exception, Request section: " + Section + "-  Key: " + Key + "- in Company " + m_Company + "- Appname " + m_AppName + ex.ToString());
                if (appKey != null) appKey.Close();
                ProjectData.ClearProjectError();
            }

            return GetSetting;
        }

        /// <summary>
        /// The fourth parameter is the value to store, not a fallback. Leaving it out passes an
        /// empty string, which deletes the value.
        /// </summary>
        public bool SaveSettingToHKey(int hKey, string AppName, string Section, string Key, string strDefault = "")
        {
            this.hKey = (CST_HKEY)hKey;
            this.AppName = AppName;

            //save the registry
            bool SaveSettingToHKey = SaveSetting(Section, Key, strDefault);
            return SaveSettingToHKey;

        }

        public bool SaveSetting(string Section, string Key, string Setting)
        {
            //-----------------------------------------------------------------
            //called when saving a Setting (see Help for theses constants)
            //-----------------------------------------------------------------
            Microsoft.Win32.RegistryKey rKey = null;
            convertWIN322NETRegistryKey((CST_HKEY)m_HKey, ref rKey);
            // CreateSubKey creates every missing level of the path. It opens the key for writing
            // even when the call only deletes a value, so the section exists afterwards.
            Microsoft.Win32.RegistryKey appKey = rKey.CreateSubKey(SubKey(Section));
            //special case when trying to address the default value of a key with *
            if (Operators.CompareString(Key, "*", false) == 0) Key = null;
            if (Strings.Len(Setting) == 0)
            {
                // An empty setting removes the value instead of storing an empty string. Passing
                // false makes a value that is already absent a no-op rather than an error.
                appKey.DeleteValue(Key, false);
            }
            else
            {

                // A string argument is stored as a REG_SZ value. Numbers read back through
                // GetSettingLong must therefore parse from text.
                appKey.SetValue(Key, Setting);
            }
            //save to registry
            appKey.Close();
            rKey.Close();
            return true;
        }

        /// <summary>
        /// Appends the section to the cached path. For example, "Software\Company\Editor" with
        /// section "Display" gives "Software\Company\Editor\Display", and an empty section gives
        /// the application key itself.
        /// </summary>
        private string SubKey(string Section = "")
        {
            string SubKey;
            if (Strings.Len(Section) != 0)
            {
                SubKey = m_sSubKey + "\\" + Section;
            }
            else
            {
                SubKey = m_sSubKey;
            }
            return SubKey;
        }

        private void SubKeyNew()
        {
            // Order is root subkey, company, application. With the defaults and an application
            // named Editor this gives "Software\<company>\Editor".
            m_sSubKey = m_MSubKey + "\\" + m_Company + "\\" + m_AppName;
        }

        /// <summary>
        /// The numeric default becomes "0" or "1" so that a missing value follows the same rule as
        /// a stored one. The result is false only when the text starts with "0". So "0", "01" and
        /// "0abc" give false, while "1", "false" and an empty stored string give true.
        /// </summary>
        public bool bGetSetting(string Section, string Key, short sDefault = 0)
        {
            string Setting;
            bool bReturnvalue;

            if (sDefault == 0)
            {
                Setting = "0";
            }
            else
            {
                Setting = "1";
            }
            Setting = GetSetting(Section, Key, Setting);

            if (Operators.CompareString(Strings.Left(Setting, 1), "0", false) == 0)
            {
                bReturnvalue = false;
            }
            else
            {
                bReturnvalue = true;
            }
            return bReturnvalue;

        }

        /// <summary>
        /// Parses an optional leading sign and the following decimal digits, stopping at the first
        /// other character. For example, "-42abc" gives -42, "+7" gives 7, and "abc", "-" or ""
        /// give 0.
        /// </summary>
        public short iGetSetting(string Section, string Key, short strDefault = 0)
        {
            short bReturnvalue = default;

            ProjectData.ClearProjectError();

            short lDisplayEndPosition = default;
            byte ASCValue;
            short position = 1;
            short sign = default;

            try
            {
                sign = 1;
                string Setting = GetSetting(Section, Key, Conversions.ToString(strDefault));
                // A string longer than 32767 characters overflows this checked cast. The handler
                // then returns 0.
                short length = checked((short)Strings.Len(Setting));
                for (position = 1; position <= length; position = checked((short)(position + 1)))
                {
                    // A character whose code does not fit in a byte throws here. The handler
                    // returns the digits parsed so far.
                    ASCValue = checked((byte)Strings.Asc(Strings.Mid(Setting, position, 1)));
                    if (position == 1)
                    {
                        // Codes 45 and 43 are the ASCII minus and plus signs, and 48 to 57 are the
                        // digits 0 to 9. A sign counts only in the first position.
                        if (ASCValue == 45)
                        {
                            sign = -1;
                        }
                        else if (ASCValue == 43)
                        {
                            sign = 1;
                        }
                        else if (ASCValue >= 48 & ASCValue <= 57)
                        {
                            lDisplayEndPosition = checked((short)(lDisplayEndPosition * 10 + (ASCValue - 48)));
                        }
                        else
                        {
                            break;
                        }
                    }
                    else if (ASCValue >= 48 & ASCValue <= 57)
                    {
                        // The checked arithmetic throws once the running value passes 32767.
                        lDisplayEndPosition = checked((short)(lDisplayEndPosition * 10 + (ASCValue - 48)));
                    }
                    else
                    {
                        break;
                    }
                }
                bReturnvalue = checked((short)(lDisplayEndPosition * sign));
            }
            catch (Exception exc)
            {
                ProjectData.SetProjectError(exc);

                // On overflow, the digits read before the failing step are kept. "40000"
                // accumulates 4, 40, 400, 4000, then 40000 overflows, so the result is 4000.
                bReturnvalue = checked((short)(lDisplayEndPosition * sign));

                ProjectData.ClearProjectError();

            }

            return bReturnvalue;
        }

        /// <summary>
        /// Reads a numeric value from any hive and key path given as parameters, independent of the
        /// instance's settings. A missing key or value yields -1 regardless of DefaultValue, so a
        /// stored -1 cannot be told apart from absence.
        /// </summary>
        public long GetDwordRegistryValue(int hKey, string KeyName, string ValueName, string DefaultValue = "")
        {
            //-----------------------------------------------------------------
            // declaration of local variables
            //-----------------------------------------------------------------
            long fctReturnValue = 0;
            int lRet;
            int hNewKey = 0;
            int lType = 0;
            int lDataBufferSize;
            long result = 0;
            //-----------------------------------------------------------------
            // LOCAL CODE - Open a Registry Key
            //-----------------------------------------------------------------
            lDataBufferSize = 4;
            // RegistryHive members have the same numeric values as the CST_HKEY constants, so the
            // raw handle casts directly. The key is opened read-only.
            RegistryKey newKey = RegistryKey.OpenBaseKey((RegistryHive)hKey, RegistryView.Default).OpenSubKey(KeyName);
            lRet = newKey == null ? 2 : 0;

            if (lRet == 0)
            { // no errors
              //-----------------------------------------------------------------
              // LOCAL CODE - Read the Registry Key Value
              //-----------------------------------------------------------------
                object value = newKey.GetValue(ValueName);
                lRet = value == null ? 2 : 0;
                // A DWORD or QWORD converts directly, and a string of digits is parsed. A
                // non-numeric string throws to the caller.
                result = value == null ? 0 : Convert.ToInt64(value);
                if (lRet == 0)
                { // no errors
                    fctReturnValue = result;
                }
                else
                {
                    fctReturnValue = -1;
                }
            }
            else
            { // error
                fctReturnValue = -1;
            }
            if (newKey != null) newKey.Close();
            return fctReturnValue;
        }

    }

}
