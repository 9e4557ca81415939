/*
 * Builds the search request and response wrappers and the IcsUdaService client, handing this
 * factory to each so they can create their inner objects. It follows the same pattern as the phone
 * factory: a version held in the inherited m_currentVersion, namespaces supplied through
 * GetNamespaces, and a static override type checked by SetServiceOverride and used by
 * CreateIcsUdaService for every factory instance.
 */
using System;
using GallaRen;
using GallaRen.Service;


namespace JalteVio.UdaServiceWrapper
{
    public class UdaServiceFactory : GallaRen.Service.ServiceFactory
    {
        private static string[] m_namespaces = new string[] {typeof(UdaService4.IcsUdaService).Namespace,
                                                             typeof(UdaService4.IcsUdaService).Namespace};

        protected override string[] GetNamespaces() {
            return UdaServiceFactory.m_namespaces;
        }

        public UdaServiceFactory(UdaServiceVersion version)
        {
            m_currentVersion = version;
        }

        public UdaServiceVersion version
        {
            get { return (UdaServiceVersion)m_currentVersion; }
            set { m_currentVersion = value; }
        }

        /// <summary>
        /// Static and shared by all instances; setting null restores the default IcsUdaService.
        /// </summary>
        private static Type sm_udaServiceOverride = null;
        public static void SetServiceOverride(Type udaServiceOverride)
        {
            if (udaServiceOverride != null)
            {
                // Only types derived from IcsUdaService pass; IcsUdaService itself fails
                // IsSubclassOf and throws ApplicationException.
                if (!udaServiceOverride.IsSubclassOf(typeof(IcsUdaService)))
                {
                    throw new ApplicationException("Inappropriate type for service override");
                }
            }
            sm_udaServiceOverride = udaServiceOverride;
        }

        public IcsUdaService CreateIcsUdaService()
        {
            if (sm_udaServiceOverride != null)
            {
                // Requires a public constructor taking this factory; the created object is cast
                // back to IcsUdaService.
                return (IcsUdaService)Activator.CreateInstance(sm_udaServiceOverride, this);
            }
            else
            {
                return new IcsUdaService(this);
            }
        }

        /// <summary>
        /// Each Create method returns a new wrapper bound to this factory; the names append the
        /// service's lower-case type names to "Create".
        /// </summary>
        public searchByFullNameRequest CreatesearchByFullNameRequest()
        {
            return new searchByFullNameRequest(this);
        }
        public searchByFullNameResponse CreatesearchByFullNameResponse()
        {
            return new searchByFullNameResponse(this);
        }
        public getNextResultsRequest CreategetNextResultsRequest()
        {
            return new getNextResultsRequest(this);
        }
        public getNextResultsResponse CreategetNextResultsResponse()
        {
            return new getNextResultsResponse(this);
        }
        public stopSearchRequest CreatestopSearchRequest()
        {
            return new stopSearchRequest(this);
        }
        public stopSearchResponse CreatestopSearchResponse()
        {
            return new stopSearchResponse(this);
        }
    }
}
