/*
 * Wraps a received user-profile reply, reading the profile and status by reflection on each
 * access; the profile wrapper receives this result's protocol version.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class OXOuserProfileResult : OxoFieldAccessor
    {
        #region Member variables
        private const string OXO_USER_PROFILE = "oxoUserProfile";
        private const string STATUS = "status";
        #endregion

        public OXOuserProfileResult(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties

        public OXOuserProfile oxoUserProfile
        {
            get
            {
                // A new OXOuserProfile is built on every read, wrapping whatever object the
                // property returns, null included.
                return new OXOuserProfile(m_inner.GetType().GetProperty(OXO_USER_PROFILE).GetValue(m_inner, null), version);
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
