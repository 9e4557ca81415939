/*
 * Builds the request that sets the system time: the factory creates the service object, and the
 * setters write a session id and a DateTime onto it by reflection.
 */
using System;
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class setOXOTimeInvoke
    {
        #region Member variables
        private const string SESSION_ID = "sessionId";
        private const string OXO_TIME = "OXOTime";
        public object m_inner;
        #endregion

        public setOXOTimeInvoke(OxoServiceFactory factory)
        {
            string className = typeof(GallaRen.OxoService.setOXOTimeInvoke).Name;
            m_inner = factory.CreateInstance(className);
        }

        #region Public properties

        public string sessionId
        {
            set
            {
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }
        }

        public DateTime OXOTime
        {
            set
            {
                // The DateTime is stored as given, so its Kind is not changed and no time zone
                // conversion happens here.
                m_inner.GetType().GetProperty(OXO_TIME).SetValue(m_inner, value, null);
            }
        }
        #endregion
    }
}
