/*
 * Wraps a user's state object, either built through the factory when a request is being prepared
 * or wrapping a received one. It exposes the static state and the nomadic state as wrappers of
 * their own, each carrying this object's protocol version. On write, it stores the given wrapper's
 * inner object. The getters check that the inner type has the property and throw
 * FieldNotPresentException when it does not, so callers can tell an absent field apart from other
 * failures.
 */
using System.Reflection;

using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{
    public class OXOUserState : OxoFieldAccessor
    {
        #region Member variables
        /// <summary>
        /// The public constants name further fields of the service object; inside this class only
        /// the two private names below are used to reach properties.
        /// </summary>
        public const string NAME = "name";
        public const string NAME2 = "name2";
        public const string FIRST_NAME = "firstName";
        public const string FIRST_NAME2 = "firstName2";
        public const string LOGIN_NAME = "loginName";
        public const string MAIN_NUMBER = "mainNumber";
        public const string PWD_STATUS = "pwdStatus";
        public const string PIMPHONY_STATE = "pimphony_state";
        public const string PIMPHONY_RUNNING_PROFILE = "pimphony_runningProfil";
        public const string ONLINE_UPDATE_TO_BE_UPDATED = "onlineUpdate_toBeUpdated";
        public const string PIMPHONY_INSTALLED_VERSION = "pimphony_installedVersion";
        public const string PIMPHONY_CURRENT_VERSION = "pimphony_currentVersion";
        public const string SET_LANGUAGE = "setLanguage";

		public const string BARRING = "barring";
        public const string EXTENSION1 = "extension1";
        public const string EXTENSION2 = "extension2";
        public const string EXTENSION3 = "extension3";

        private const string STATIC_STATE = "staticState";
        private const string NOMADIC_STATE = "nomadicState";
        #endregion

        /// <summary>
        /// Constructor used for sending
        /// </summary>
        /// <param name="factory"></param>
        public OXOUserState(OxoServiceFactory factory)
            : base(factory.version)
        {
            string className = typeof(GallaRen.OxoService.OXOUserState).Name;
            m_inner = factory.CreateInstance(className);
        }

        /// <summary>
        /// Constructor for receiving
        /// </summary>
        /// <param name="inner"></param>
        /// <param name="version"></param>
        public OXOUserState(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties

        public RallarexStaticState staticState
        {
            get
            {
                PropertyInfo info = m_inner.GetType().GetProperty(STATIC_STATE);
				// The check is on the inner type, not the value: a property that exists but holds
				// null still yields a wrapper around null.
				if(info == null)
                {
					throw new FieldNotPresentException();
				}
                else return new RallarexStaticState(info.GetValue(m_inner, null), version);
            }
            set
            {
                // No presence check here: if the property is missing, GetProperty returns null and
                // this throws NullReferenceException rather than FieldNotPresentException.
                m_inner.GetType().GetProperty(STATIC_STATE).SetValue(m_inner, value.m_inner, null);
            }
        }
        
        public NomadicState nomadicState
        {
            get
            {
                PropertyInfo info = m_inner.GetType().GetProperty(NOMADIC_STATE);
                // Same check as for staticState, since the inner type may not declare this
                // property.
                if (info == null)
                {
                    throw new FieldNotPresentException();
                }
                else return new NomadicState(info.GetValue(m_inner, null), version);
            }
            set
            {
                m_inner.GetType().GetProperty(NOMADIC_STATE).SetValue(m_inner, value.m_inner, null);
            }
        }
        #endregion
    }
}
