/*
 * Wraps the reply holding global properties and a status. It is either created empty through the
 * factory or wraps a received object. Getters build a new wrapper around the nested value on each
 * read, and setters store the nested wrapper's inner object via reflection.
 */
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class OXOGlobalPropertiesResult : OxoFieldAccessor
    {
        #region Member variables
        private const string OXO_GLOBAL_PROPERTIES = "oxoGlobalProperties";
        private const string STATUS = "status";
        #endregion

        public OXOGlobalPropertiesResult(OxoServiceFactory factory)
            : base(factory.version)
        {
            string className = typeof(GallaRen.OxoService.OXOGlobalPropertiesResult).Name;
            m_inner = factory.CreateInstance(className);
        }

        public OXOGlobalPropertiesResult(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties

        public OXOGlobalProperties oxoGlobalProperties
        {
            get
            {
                // A fresh wrapper is built on every read and carries this result's protocol
                // version.
                return new OXOGlobalProperties(m_inner.GetType().GetProperty(OXO_GLOBAL_PROPERTIES).GetValue(m_inner, null), version);
            }
            set
            {
                m_inner.GetType().GetProperty(OXO_GLOBAL_PROPERTIES).SetValue(m_inner, value.m_inner, null);
            }
        }

        public RallarexStatus status
        {
            get
            {
                return new RallarexStatus(m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null));
            }
            set
            {
                // Writes the status wrapper's inner object; a null status throws
                // NullReferenceException here.
                m_inner.GetType().GetProperty(STATUS).SetValue(m_inner, value.m_inner, null);
            }
        }
        #endregion
    }
}
