/*
 * Wraps a proxy network-properties object and converts its oxoNodes array to and from OXONode
 * wrappers. Reading walks the proxy array and wraps each element with this instance's version.
 * Writing builds a typed array that matches the first node's inner type and stores it on the
 * proxy.
 */
using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    public class NetworkGlobalProperties : OxoFieldAccessor
    {
        public const String TOPOLOGY                        = "topology";
        public const String API_VERSION                     = "api_version";          
        private const String OXO_NODES                      = "oxoNodes";

        public NetworkGlobalProperties(OxoServiceFactory factory) : base(factory.version)
        {
            String objectName = typeof(GallaRen.OxoService.NetworkGlobalProperties).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        public NetworkGlobalProperties(Object inner, OxoServiceVersion version) : base(version)
        {
            m_inner = inner;
        }
                
        public OXONode[] getOxoNodes()
        {
            Object[] innerArray = (Object[]) m_inner.GetType().GetProperty(OXO_NODES).GetValue(m_inner, null);
            int length = 0;
            // A null proxy array yields an empty result, not null.
            if ( innerArray != null ) {
                length = innerArray.Length;
            }
            OXONode[] outerArray = new OXONode[length];
            for(int i = 0; i < length; i++) {
                Object inner = innerArray[i];
                outerArray[i] = new OXONode(inner, version);
            }
            return outerArray;
        }

        public void setOxoNodes(OXONode[] oxoNodes)
        {
            int length = oxoNodes.Length ;
            // An empty input leaves the stored nodes unchanged.
            if (length > 0) {
                // The array's element type is the runtime type of the first inner object, so it
                // matches the proxy's element type, and every node must share that type.
                Object[] array = (Object[]) Array.CreateInstance(oxoNodes[0].m_inner.GetType(), length);
                for(int i = 0; i < length; i++) {
                    array[i] = oxoNodes[i].m_inner;
                }
                m_inner.GetType().GetProperty(OXO_NODES).SetValue(m_inner, array, null);
            }
        }
                
    } // end of class
}
