/*
 * Reads string values from an open registry key, falling back to a default when the key is null or
 * the value is absent.
 */
using Microsoft.Win32;

namespace TorviRen
{
    public class Settings
    {
        public static string GetAttribute(RegistryKey path, string attributeName)
        {
            // This overload falls back to an empty string.
            return GetAttribute(path, attributeName, "");
        }

        public static string GetAttribute(RegistryKey path, string attributeName, string defaultValue)
        {
            if (path == null)
            {
                return defaultValue;
            }
            string value;
            // A value stored with a non-string registry type makes this cast throw rather than
            // fall back.
            string strValue = (string)path.GetValue(attributeName);
            if (strValue != null)
            {
                // recupere la valeur dans la cle
                value = strValue;
            }
            else
            {
                value = defaultValue;
            }
            return value;
        }
    }
}
