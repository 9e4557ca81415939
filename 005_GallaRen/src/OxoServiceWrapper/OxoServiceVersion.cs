/*
 * Defines exactly two OXO service versions, whose private constructor lets no other instance
 * exist. It maps an API version string to one of them by its leading major number.
 */
using System;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper {
    public class OxoServiceVersion : ServiceVersion
    {
        public static OxoServiceVersion VERSION_1 = new OxoServiceVersion(0);
        public static OxoServiceVersion VERSION_2 = new OxoServiceVersion(1);

        private OxoServiceVersion(int version) : base (version)
        {       
        }

        public static OxoServiceVersion FromAPIVersion(string apiVersion)
        {
            // A null or empty string keeps this default of VERSION_2.
            OxoServiceVersion version = VERSION_2;

            if (apiVersion != null && apiVersion.Length > 0) {
                string [] parsed = apiVersion.Split('.');
                int major = 0;
                switch (parsed.Length) {
                case 0:
                    RallarexTrace.Trace("Version string with 0 elements!");
                    break;
                case 1:
                case 2:
                case 3:
                case 4:
                    // Convert.ToInt32 throws FormatException on a non-numeric first part, such as
                    // "x.1", and nothing here catches it.
                    major = Convert.ToInt32(parsed[0]);
                    break;
                default:
                    RallarexTrace.Trace("Version string with more than 4 elements.\nOnly first 4 element will be significant.");
                    // More than four parts still read only the first part; for example,
                    // "1.2.3.4.5" gives major 1.
                    goto case 1;
                }
                // For example, "1.5.2" gives major 1 and VERSION_1, while "3.0" gives major 3,
                // which leaves version at VERSION_2.
                switch(major) {
                case 1:
                    version = VERSION_1;
                    break;
                case 2:
                    version = VERSION_2;
                    break;
                default:
                    RallarexTrace.Trace("Unknown API version, assuming version 1");
                    break;
                }
            }
            return version;
        }
    }
}
