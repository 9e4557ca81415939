/*
 * Reads the system time and its offset from the PC clock out of a time reply, returning each as a
 * string. The offset has its duration markers stripped. The time is read according to the protocol
 * version: version 1 returns a string unchanged, while later versions return a DateTime that is
 * shifted to local time and formatted.
 */
using System;
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class OXOTimeResult : OxoFieldAccessor
    {
        #region Member variables
        private const string OXO_DIFF_TIME = "OXODiffTime";
        private const string OXO_TIME = "OXOTime";
        private const string STATUS = "status";
        #endregion

        public OXOTimeResult(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties

        /// <summary>
        /// Diff time between PC time and OXO time
        /// </summary>
        public string OXODiffTime
        {
            get
            {
                // Diff time is a duration string like : "PT120S"
                string diffTime = (string)m_inner.GetType().GetProperty(OXO_DIFF_TIME).GetValue(m_inner, null);
                // Example: "PT120S" becomes "120S" and then "120"; Replace removes every
                // occurrence, not only a prefix or suffix.
                diffTime = diffTime.Replace("PT", "");
                diffTime = diffTime.Replace("S", "");
                return diffTime;
            }
        }

        /// <summary>
        /// OXO time
        /// </summary>
        public string OXOTime
        {
            get
            {
                string time = string.Empty;

                // Version 1 stores the time as a string, so it is passed through without parsing
                // or formatting.
                if (version == OxoServiceVersion.VERSION_1)
                {
                    time = (string)m_inner.GetType().GetProperty(OXO_TIME).GetValue(m_inner, null);
                }
                else
                {
                    // Time is a DateTime string like : "2009-09-10T15:05:59.59Z"
                    DateTime dateTime = (DateTime) m_inner.GetType().GetProperty(OXO_TIME).GetValue(m_inner, null);

                    // For .NET Framework V2.0, convert utc time to local time
                    if (Environment.Version.Major >= 2)
                    {
                        // Environment.Version is the running CLR version, so this branch runs on
                        // every runtime from 2.0 on; ToLocalTime treats a value of unspecified
                        // kind as UTC.
                        dateTime = dateTime.ToLocalTime();
                    }

                    // "s" is the sortable pattern yyyy-MM-ddTHH:mm:ss, which drops fractional
                    // seconds and the Z marker.
                    time = dateTime.ToString("s");
                }

                return time;
            }
        }

        public Status status
        {
            get
            {
                return new Status(m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null));
            }
        }
        #endregion
    }
}
