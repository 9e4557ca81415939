/*
 * Binds the shared code and label accessors to a proxy status object, which is either created by
 * the factory from the proxy type's name or supplied directly.
 */
using System;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    public class RallarexStatus : GallaRen.Service.Status
    {
         // Constructors ------
        public RallarexStatus(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.RallarexStatus).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        public RallarexStatus(Object inner)
        {
            m_inner = inner;
        }

        
    } // end of class
}
