/*
 * Reads per-application license figures (consumed, total and validity) plus a status from a
 * received service object by reflection, with no setters and no protocol version.
 */
using System;
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class RallarexLicenseAppInfo
    {
        #region Member variables
        private const string LIC_APP_CONSUMED = "licAppConsumed";
        private const string LIC_APP_TOTAL = "licAppTotal";
        private const string LIC_APP_VALIDITY = "licAppValidity";
        private const string STATUS = "status";
        private object m_inner;
        #endregion

        public RallarexLicenseAppInfo(object inner)
        {
            m_inner = inner;
        }

        #region Public properties
        public UInt16 licAppConsumed
        {
            get
            {
                // Unboxing requires the stored value to be exactly UInt16; any other numeric type
                // throws InvalidCastException, and the same holds for the two fields below.
                return (UInt16)m_inner.GetType().GetProperty(LIC_APP_CONSUMED).GetValue(m_inner, null);
            }
        }

        public UInt16 licAppTotal
        {
            get
            {
                return (UInt16)m_inner.GetType().GetProperty(LIC_APP_TOTAL).GetValue(m_inner, null);
            }
        }

        public UInt16 licAppValidity
        {
            get
            {
                return (UInt16)m_inner.GetType().GetProperty(LIC_APP_VALIDITY).GetValue(m_inner, null);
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
