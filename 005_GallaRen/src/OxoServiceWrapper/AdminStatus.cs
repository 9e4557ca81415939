/*
 * Wraps an untyped proxy object and exposes its "status" property, read by reflection, as a
 * wrapper Status.
 */
using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    public class AdminStatus
    {
        private const String STATUS = "status";

        public object m_inner;

        public AdminStatus(Object inner)
        {
            m_inner = inner;
        }        
    
        // fields
        public Status status
        {
            get	
            {
            		// Each read builds a new Status around the proxy's current value, so nothing
            		// is cached between calls.
            		return new Status(
                    m_inner.GetType().GetProperty(STATUS).GetValue(m_inner, null) );
            }
        }
        
    } // end of class
}
