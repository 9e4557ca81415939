/*
 * Reads a license request reply by reflection: the profile types obtained and requested, validity,
 * software release, license type, result code and status. Unlike the field-accessor wrappers, it
 * keeps no protocol version, accepts only a received object and offers no setters. Enum fields are
 * matched to local enums by member name, and numeric fields are unboxed directly.
 */
using System;
using System.Reflection;

using GallaRen.OxoService;

namespace GallaRen.OxoServiceWrapper
{
    public class RallarexGetLicenseResult
    {
        #region Member variables
        private const string LIC_APP_OBTAINED = "licAppObtained";
        private const string LIC_APP_REQUESTED = "licAppRequested";
        private const string LIC_APP_VALIDITY = "licAppValidity";
        private const string LIC_SOFT_RELEASE = "licSoftRelease";
        private const string LIC_TYPE = "licType";
        private const string RESULT = "result";
        private const string STATUS = "status";
        /// <summary>
        /// The received service object; it is only assigned in the constructor.
        /// </summary>
        private object m_inner;
        #endregion

        public RallarexGetLicenseResult(object inner)
        {
            m_inner = inner;
        }

        #region Public properties
        public RallarexProfileType licAppObtained
        {
            get
            {
                // Parses the service value's name into the local enum; a name missing from
                // RallarexProfileType throws ArgumentException.
                return (RallarexProfileType)Enum.Parse(typeof(RallarexProfileType), m_inner.GetType().GetProperty(LIC_APP_OBTAINED).GetValue(m_inner, null).ToString());
            }
        }

        public RallarexProfileType licAppRequested
        {
            get
            {
                return (RallarexProfileType)Enum.Parse(typeof(RallarexProfileType), m_inner.GetType().GetProperty(LIC_APP_REQUESTED).GetValue(m_inner, null).ToString());
            }
        }

        public UInt16 licAppValidity
        {
            get
            {
                // An unboxing cast: it succeeds only if the stored value is exactly a UInt16; any
                // other type throws InvalidCastException, and null throws NullReferenceException.
                return (UInt16)m_inner.GetType().GetProperty(LIC_APP_VALIDITY).GetValue(m_inner, null);
            }
        }

        public UInt16 licSoftRelease
        {
            get
            {
                return (UInt16)m_inner.GetType().GetProperty(LIC_SOFT_RELEASE).GetValue(m_inner, null);
            }
        }

        public RallarexLicenseType licType
        {
            get
            {
                return (RallarexLicenseType)Enum.Parse(typeof(RallarexLicenseType), m_inner.GetType().GetProperty(LIC_TYPE).GetValue(m_inner, null).ToString());
            }
        }

        public RallarexLicenseResultInfo result
        {
            get
            {
                // The result code is mapped by name like the other enum fields, so both enums must
                // share member names.
                return (RallarexLicenseResultInfo)Enum.Parse(typeof(RallarexLicenseResultInfo), m_inner.GetType().GetProperty(RESULT).GetValue(m_inner, null).ToString());
            }
        }

        public RallarexStatus status
        {
            get
            {
                return new RallarexStatus(m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null));
            }
        }
        #endregion

    }
}
