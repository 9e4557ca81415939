/*
 * Wraps one call-forwarding entry of the service: duration, the target's name, first name and
 * number, and the target, forwarding and overflow types. It is either created through the factory
 * for an outgoing request or wraps a received object. Every access goes through reflection on the
 * property names. Enum values pass between local and service enum types by member name, and the
 * duration setter hands the service a 32-bit integer.
 */
using System;
using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    public class RallarexForwardState : OxoFieldAccessor
    {
        #region Member variables
        public const string DURATION = "duration";
        public const string NAME = "name";
        public const string FIRST_NAME = "firstName";
        public const string TARGET_NUMBER = "targetNumber";
        public const string TARGET_TYPE = "targetType";
        public const string TYPE = "type";
        private const string OVERFLOW_TYPE = "overflowType";
        #endregion

        /// <summary>
        /// Constructor used for sending
        /// </summary>
        /// <param name="factory"></param>
        public RallarexForwardState(OxoServiceFactory factory)
            : base(factory.version)
        {
            string className = typeof(GallaRen.OxoService.RallarexForwardState).Name;
            m_inner = factory.CreateInstance(className);
        }

        /// <summary>
        /// Constructor for receiving
        /// </summary>
        /// <param name="inner"></param>
        /// <param name="version"></param>
        public RallarexForwardState(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties

        public long duration
        {
            get
            {
                object durationValue = m_inner.GetType().GetProperty(DURATION).GetValue(m_inner, null);
                // Converts to an unsigned 32-bit value, which widens to long; a null value reads
                // as 0 and a negative value throws OverflowException.
                return Convert.ToUInt32(durationValue);
            }
            set
            {
                string prop = DURATION;
                // Convert.ToInt32 throws OverflowException outside the Int32 range, so 5000000000
                // fails while 30 is stored as 30.
                m_inner.GetType().GetProperty(prop).SetValue(m_inner, Convert.ToInt32(value), null);
            }
        }

        public string name
        {
            get
            {
                // Name, first name and target number are read-only here; a null stored value comes
                // back as null.
                return (string)m_inner.GetType().GetProperty(NAME).GetValue(m_inner, null);
            }
        }

        public string firstName
        {
            get
            {
                return (string)m_inner.GetType().GetProperty(FIRST_NAME).GetValue(m_inner, null);
            }
        }

        /// <summary>
        /// Number to or page back to reroute the call to. 
        /// </summary>
        public string targetNumber
        {
            get
            {
                return (string)m_inner.GetType().GetProperty(TARGET_NUMBER).GetValue(m_inner, null);
            }
        }

        /// <summary>
        /// Call forwarding target type.
        /// </summary>
        public RallarexForwardTargetType targetType
        {
            get
            {
                // Matches enums by member name: the service value is turned into text and parsed
                // into the local type, so a name unknown locally throws ArgumentException and a
                // null value throws NullReferenceException.
                return (RallarexForwardTargetType)Enum.Parse(typeof(RallarexForwardTargetType), m_inner.GetType().GetProperty(TARGET_TYPE).GetValue(m_inner, null).ToString());
            }
            set
            {
                // The service's enum type is taken from the property at run time, so the local
                // member name must exist there too; type and overflowType below use the same
                // scheme.
                Type enumType = m_inner.GetType().GetProperty(TARGET_TYPE).PropertyType;
                m_inner.GetType().GetProperty(TARGET_TYPE).SetValue(m_inner, Enum.Parse(enumType, value.ToString()), null);
            }
        }

        /// <summary>
        /// Call forwarding type.
        /// </summary>
        public RallarexForwardType type
        {
            get
            {
                return (RallarexForwardType)Enum.Parse(typeof(RallarexForwardType), m_inner.GetType().GetProperty(TYPE).GetValue(m_inner, null).ToString());
            }
            set
            {
                Type enumType = m_inner.GetType().GetProperty(TYPE).PropertyType;
                m_inner.GetType().GetProperty(TYPE).SetValue(m_inner, Enum.Parse(enumType, value.ToString()), null);
            }
        }

        /// <summary>
        /// Call forwarding overflow type.
        /// </summary>
        public RallarexOverflowType overflowType
        {
            get
            {
                return (RallarexOverflowType)Enum.Parse(typeof(RallarexOverflowType), m_inner.GetType().GetProperty(OVERFLOW_TYPE).GetValue(m_inner, null).ToString());
            }
            set
            {
                Type enumType = m_inner.GetType().GetProperty(OVERFLOW_TYPE).PropertyType;
                m_inner.GetType().GetProperty(OVERFLOW_TYPE).SetValue(m_inner, Enum.Parse(enumType, value.ToString()), null);
            }
        }
        #endregion
    }
}
