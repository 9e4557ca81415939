/*
 * Builds the request object for setNetworkGlobalProperties: the factory creates the proxy
 * parameter object, then the write-only setters copy a session id and a wrapped properties object
 * into it by reflection.
 */
using System;
using System.Reflection;

using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{
    /// <summary>
    /// The parameters of setNetworkGlobalProperties action.
    /// </summary>
    public class SetNetworkGlobalPropertiesInvoke
    {
        private const String NETWORK_GLOBAL_PROPERTIES   = "networkGlobalProperties";
        private const String SESSION_ID                  = "sessionId";

        /// <summary>
        /// Public so XmlOxoService can pass the raw proxy object to the service call.
        /// </summary>
        public object m_inner;
        
        public SetNetworkGlobalPropertiesInvoke(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.SetNetworkGlobalPropertiesInvoke).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        public NetworkGlobalProperties networkGlobalProperties
        {
            set
            {
                // The proxy receives the wrapper's inner object, not the wrapper itself.
                m_inner.GetType().GetProperty(NETWORK_GLOBAL_PROPERTIES).SetValue(m_inner, value.m_inner, null);
            }
        }
        
        public String sessionId
        {
            set
            {
                m_inner.GetType().GetProperty(SESSION_ID).SetValue(m_inner, value, null);
            }
        }
    } // end of class
}
