/*
 * Builds the request that writes a user's state. A factory-created service object receives a login
 * name, a session id and the state's inner object through write-only setters that use reflection.
 * Unlike the read request, it derives from OxoFieldAccessor and so carries the factory's protocol
 * version.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class SetOXOUserStateInvoke : OxoFieldAccessor
    {
        #region Member variables
        private const string LOGIN_NAME = "loginName";
        private const string SESSION_ID = "sessionId";
        private const string OXO_USER_STATE = "oxoUserState";
        #endregion

        public SetOXOUserStateInvoke(OxoServiceFactory factory)
            : base(factory.version)
        {
            string className = typeof(GallaRen.OxoService.SetOXOUserStateInvoke).Name;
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

        public OXOUserState oxoUserState
        {
            set
            {
                // Stores the inner object of the given OXOUserState; a null wrapper throws
                // NullReferenceException.
                m_inner.GetType().GetProperty(OXO_USER_STATE).SetValue(m_inner, value.m_inner, null);
            }
        }
        #endregion
    }
}
