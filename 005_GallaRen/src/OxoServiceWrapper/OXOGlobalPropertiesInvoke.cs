/*
 * Builds the request that carries global properties. A factory-created service object receives a
 * session id and the inner object of an OXOGlobalProperties wrapper, both set by reflection.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class OXOGlobalPropertiesInvoke
    {
        #region Member variables
        private const string OXO_GLOBAL_PROPERTIES = "oxoGlobalProperties";
        private const string SESSION_ID = "sessionId";
        public object m_inner;
        #endregion

        public OXOGlobalPropertiesInvoke(OxoServiceFactory factory)
        {
            string className = typeof(GallaRen.OxoService.OXOGlobalPropertiesInvoke).Name;
            m_inner = factory.CreateInstance(className);
        }

        public OXOGlobalProperties oxoGlobalProperties
        {
            set
            {
                // Stores the wrapper's inner object, not the wrapper itself; passing null throws
                // NullReferenceException when value.m_inner is read.
                m_inner.GetType().GetProperty(OXO_GLOBAL_PROPERTIES).SetValue(m_inner, value.m_inner, null);
            }
        }

        public string sessionId
        {
            set
            {
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }
        }
    }
}
