/*
 * Builds the request that writes a user profile. A service object from the factory receives a
 * login name, a session id and the inner object of an OXOuserProfile wrapper, each through a
 * write-only setter that uses reflection on the property name.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class setOXOUserProfileInvoke
    {
        #region Member variables
        private const string LOGIN_NAME = "loginName";
        private const string SESSION_ID = "sessionId";
        private const string OXO_USER_PROFILE = "oxoUserProfile";
        public object m_inner;
        #endregion

        public setOXOUserProfileInvoke(OxoServiceFactory factory)
        {
            string className = typeof(GallaRen.OxoService.setOXOUserProfileInvoke).Name;
            m_inner = factory.CreateInstance(className);
        }

        #region Public properties

        public string loginName
        {
            set
            {
                m_inner.GetType().GetProperty(LOGIN_NAME).SetValue(m_inner, value, null);
            }
        }

        public string sessionId
        {
            set
            {
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }
        }

        public OXOuserProfile oxoUserProfile
        {
            set
            {
                // Passes value.m_inner, not the wrapper itself; a null profile throws
                // NullReferenceException.
                m_inner.GetType().GetProperty(OXO_USER_PROFILE).SetValue(m_inner, value.m_inner, null);
            }
        }
        #endregion
    }
}
