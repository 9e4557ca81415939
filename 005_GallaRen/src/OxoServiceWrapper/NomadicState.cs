/*
 * Exposes a user's home number and nomadic mode, held in a service object. That object is either
 * created through the factory for an outgoing request or handed in from a reply. Values are read
 * and written by reflection on property names. The mode is converted between the local enum and
 * the service's own enum type by member name.
 */
using System;
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class NomadicState : OxoFieldAccessor
    {
        #region Member variables
        public const string HOME_NUMBER = "homeNumber";
        public const string NOMADIC_MODE = "nomadicMode";
        #endregion

        /// <summary>
        /// Constructor used for sending
        /// </summary>
        /// <param name="factory"></param>
        public NomadicState(OxoServiceFactory factory)
            : base(factory.version)
        {
            string className = typeof(GallaRen.OxoService.NomadicState).Name;
            m_inner = factory.CreateInstance(className);
        }

        /// <summary>
        /// Constructor for receiving
        /// </summary>
        /// <param name="inner"></param>
        /// <param name="version"></param>
        public NomadicState(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties
        public string homeNumber
        {
            get
            {
                return (string)m_inner.GetType().GetProperty(HOME_NUMBER).GetValue(m_inner, null);
            }
            set
            {
                m_inner.GetType().GetProperty(HOME_NUMBER).SetValue(m_inner, value, null);
            }
        }

        public NomadicMode nomadicMode
        {
            get
            {
                // Converts by member name, not by numeric value: the service value is turned into
                // text and parsed into NomadicMode, so a name unknown locally throws
                // ArgumentException and a null value throws NullReferenceException.
                return (NomadicMode)Enum.Parse(typeof(NomadicMode), m_inner.GetType().GetProperty(NOMADIC_MODE).GetValue(m_inner, null).ToString());
            }
            set
            {
                string prop = NOMADIC_MODE;
                // The target enum type is read from the inner property at run time, so the local
                // member name must also exist in that type.
                Type enumType = m_inner.GetType().GetProperty(prop).PropertyType;
                m_inner.GetType().GetProperty(prop).SetValue(m_inner, Enum.Parse(enumType, value.ToString()), null);
            }
        }
        #endregion

    }
}
