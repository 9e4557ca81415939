using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    /// <summary>
    /// Parameters shared by the FromApp operations for user profile and user state.
    /// </summary>
    public class OXOUserFromAppInvoke
    {
        private const String LOGIN_NAME          = "loginName";
        private const String APP                 = "app";        

        public object m_inner;
        
        public OXOUserFromAppInvoke(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.OXOUserFromAppInvoke).Name;
            m_inner = factory.CreateInstance(objectName);
        }
        
        /// <summary>
        /// optional: application identifer used to found the match    
        /// </summary>
        public String app
        {
            set
            {
                // Left unset, the proxy keeps whatever default its generated type gives.
                m_inner.GetType().GetProperty(APP).SetValue(m_inner, value, null);
            }            
        }

        
        /// <summary>
        /// login name of the user he OXO global properties
    /// are be obtained    
        /// </summary>
        public String loginName
        {
            set
            {
                // Only a setter exists, so callers cannot read the value back through this
                // wrapper.
                m_inner.GetType().GetProperty(LOGIN_NAME).SetValue(m_inner, value, null);
            }            
        }   
        
    } // end of class OXOUserFromAppInvoke
}
