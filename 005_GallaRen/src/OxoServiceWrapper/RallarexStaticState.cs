using System.Reflection;

namespace GallaRen.OxoServiceWrapper
{
    /// <summary>
    /// Wraps the per-user static state; the public constants let callers name these fields.
    /// </summary>
    public class RallarexStaticState : OxoFieldAccessor
    {
        #region Member variables
        public const string ASSOCIATE = "associate";
        public const string CAMP_ON_ACTIVATED = "campOnActivated";
        public const string DO_NOT_DISTURB_ACTIVATED = "doNotDisturbActivated";
        private const string FORWARD_STATE = "forwardState";
        public const string LOCKED = "locked";
        #endregion

        /// <summary>
        /// Constructor used for sending
        /// </summary>
        /// <param name="factory"></param>
        public RallarexStaticState(OxoServiceFactory factory)
            : base(factory.version)
        {
            // The factory maps this simple name onto its own service version's class.
            string className = typeof(GallaRen.OxoService.RallarexStaticState).Name;
            m_inner = factory.CreateInstance(className);
        }

        /// <summary>
        /// Constructor for receiving
        /// </summary>
        /// <param name="inner"></param>
        /// <param name="version"></param>
        public RallarexStaticState(object inner, OxoServiceVersion version)
            : base(version)
        {
            m_inner = inner;
        }

        #region Public properties

        /// <summary>
        /// Protocol Id of the incoming call waiting to be associated. 
        /// If no call is waiting to be associated (no call on device), the value is equal to 0.
        /// </summary>
        public string associate
        {
            get
            {
                // The cast expects a string; the summary above describes the value as 0 when no
                // call is waiting.
                return (string)m_inner.GetType().GetProperty(ASSOCIATE).GetValue(m_inner, null);
            }
        }

		/// <summary>
		/// Gets an indication whether call waiting has been activated.
		/// 
		/// [TRUE] Call waiting is activated.
		/// [FALSE] Call waiting is not activated.
		/// </summary>
		public bool campOnActivated
		{
			get
			{
				// Unboxes directly, so a missing or non-boolean property throws here.
				return (bool) m_inner.GetType().GetProperty( CAMP_ON_ACTIVATED ).GetValue( m_inner, null );
			}
		}

        /// <summary>
        /// Gets an indication whether do not disturb has been activated.
        /// 
        /// [TRUE]  Do not disturb forwarding is activated.
        /// [FALSE]  Do not disturb forwarding is not activated.
        /// </summary>
        public bool doNotDisturbActivated
        {
            get
            {
                return (bool)m_inner.GetType().GetProperty(DO_NOT_DISTURB_ACTIVATED).GetValue(m_inner, null);
            }
        }

        /// <summary>
        /// Call forwarding state. 
        /// Note: Can be empty (null) if forward is off.
        /// </summary>
        public RallarexForwardState forwardState
        {
            get
            {
                // The reply may hold no forward state when forwarding is off; null is then
                // returned.
                object inner = m_inner.GetType().GetProperty(FORWARD_STATE).GetValue(m_inner, null);
                return inner == null ? null : new RallarexForwardState(inner, version);
            }
            set
            {
                // The forward state's inner object is written, so the value passed must not be
                // null.
                m_inner.GetType().GetProperty(FORWARD_STATE).SetValue(m_inner, value.m_inner, null);
            }
        }

        /// <summary>
        /// Indicates state of the device.
        /// [TRUE] User has activated the 'Lock' feature on 'MyPhone' screen.
        /// [FALSE] User hasn't activated the 'Lock' feature on 'MyPhone' screen.
        /// </summary>
        public bool locked
        {
            get
            {
                // Unboxes directly, so the service property must be a boolean.
                return (bool)m_inner.GetType().GetProperty(LOCKED).GetValue(m_inner, null);
            }
        }        
        #endregion

    }
}
