using System;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    /// <summary>
    /// Wraps the proxy's own Status type. This type is distinct from RallarexStatus, although both
    /// share the code and label accessors.
    /// </summary>
    public class Status : GallaRen.Service.Status
    {
            // Constructors ------
        public Status(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.Status).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        public Status(Object inner)
        {
            m_inner = inner;
        }



        
    } // end of class
}
