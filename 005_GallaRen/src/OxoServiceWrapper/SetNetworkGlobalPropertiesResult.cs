using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
   
    /// <summary>
    /// Read-only view of the result of setNetworkGlobalProperties. Unlike the other result
    /// wrappers, it takes no version.
    /// </summary>
    public class SetNetworkGlobalPropertiesResult
    {
        private const String STATUS                 = "status";       

        private object m_inner;

        public SetNetworkGlobalPropertiesResult(Object inner)
        {
            m_inner = inner;
        }

        /// <summary>
        /// The status of the result parameter. See OXO Service Documentation. 
        /// </summary>
        public RallarexStatus status
        {
            get
            {
            		// Each read wraps the same proxy status object anew.
            		return new RallarexStatus(
                    m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null) );
            }
        }

    } // end of class SetNetworkGlobalPropertiesResult
}
