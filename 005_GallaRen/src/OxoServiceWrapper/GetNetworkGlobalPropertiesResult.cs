/*
 * Wraps a proxy result object whose status and networkGlobalProperties are reached only through
 * reflection by property name. An instance either comes from the factory, which builds a fresh
 * proxy object from the proxy type's name, or wraps an object the service already returned.
 * Getters wrap the proxy's current values in new wrapper objects. Setters unwrap the given wrapper
 * and store its inner object.
 */
using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
   
    public class GetNetworkGlobalPropertiesResult : OxoFieldAccessor
    {
        private const String STATUS                   = "status";
        private const String NETWORK_GLOBAL_PROPERTIES = "networkGlobalProperties";       
        
        public GetNetworkGlobalPropertiesResult(OxoServiceFactory factory) : base(factory.version)
        {
            // The factory is given only the simple type name, without its namespace.
            String objectName = typeof(GallaRen.OxoService.GetNetworkGlobalPropertiesResult).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        public GetNetworkGlobalPropertiesResult(Object inner, OxoServiceVersion version) : base(version)
        {
            m_inner = inner;
        }

        /// <summary>
        /// The status of the result parameter. See OXO Service
    /// Documentation.     
        /// </summary>
        public RallarexStatus status
        {
            get
            {
             return new RallarexStatus(
                     m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null) );
            }
            set
            {
             m_inner.GetType().GetProperty(STATUS).SetValue(m_inner, value.m_inner, null);
            }
                
        }
        /// <summary>
        /// network global properties     
        /// </summary>
        public NetworkGlobalProperties networkGlobalProperties
        {
            get
            {
             return new NetworkGlobalProperties(
                     m_inner.GetType().GetProperty(NETWORK_GLOBAL_PROPERTIES).GetValue(m_inner, null), version );
            }
            set
            {
             // A null value is not accepted, since value.m_inner is read before the call.
             m_inner.GetType().GetProperty(NETWORK_GLOBAL_PROPERTIES).SetValue(m_inner, value.m_inner, null);
            }
                
        }

    } // end of class GetNetworkGlobalPropertiesResult
}
