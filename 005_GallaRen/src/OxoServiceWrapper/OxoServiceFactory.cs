/*
 * Builds the objects of the OXO service layer for one chosen OxoServiceVersion, and passes itself
 * to each constructor. The static namespaces table must list its entries in the same order as the
 * version values: index 0 belongs to VERSION_1 and index 1 to VERSION_2. This lets the inherited
 * CreateInstance and CreateRetryProxyInstance build the full type name from the version's integer.
 * For example, VERSION_2 has the value 1, so it resolves to the namespace of
 * GallaRen.OxoService.XmlOxoService plus "." plus the type name. A process-wide override type can
 * replace the plain XmlOxoService in CreateXmlOxoService. Every other Create method constructs its
 * own type directly.
 */
namespace GallaRen.OxoServiceWrapper {
    using System;

    #region class OxoServiceFactory
    /// <summary>
    /// Factory for OXO services.
    /// Encapsulates delivery of objects and nested proxies.
    /// Use proxy supporting retry on recoverable error.
    /// </summary>
    public class OxoServiceFactory : GallaRen.Service.ServiceFactory
    {
        // This variables must have the same cardinality and ordering that 
        // the OxoServiceVersion. Each element being the namespace for the
        // corresponding version service. Thus, in order to be cohesive,
        // the correct pattern is to have private constructors for Service
        // Version but this can be changed following the requirements.
        static string[] m_namespaces = { typeof(GallaRen.OxoServiceOXO400.XmlOxoService).Namespace,
                                         typeof(GallaRen.OxoService.XmlOxoService).Namespace 
                                       };

        /// <summary>
        /// The version chosen here picks the namespace index used by later CreateInstance calls.
        /// </summary>
        public OxoServiceFactory(OxoServiceVersion version)
        {
            m_currentVersion = version;
        }

        /// <summary>
        /// Setting this after construction changes the namespace used by all later reflective
        /// creations from this factory.
        /// </summary>
        public OxoServiceVersion version
        {
            get { return (OxoServiceVersion) m_currentVersion; }
            set { m_currentVersion = value; }
        }

        protected override string [] GetNamespaces() {
            return m_namespaces;
        }

        /// <summary>
        /// This is shared by every factory in the process. While it is null, CreateXmlOxoService
        /// builds a plain XmlOxoService.
        /// </summary>
        static Type sm_oxoServiceOverride = null;
        public static void SetServiceOverride(Type oxoServiceOverride)
        {
            // Passing null is accepted and clears the override. IsSubclassOf is false for
            // XmlOxoService itself, so only a strict subclass is accepted, never the base type.
            if (oxoServiceOverride != null 
                && oxoServiceOverride.IsSubclassOf(typeof(XmlOxoService)) == false)
                throw new ApplicationException("Inappropriate type for service override");
            OxoServiceFactory.sm_oxoServiceOverride = oxoServiceOverride;
        }

        public XmlOxoService CreateXmlOxoService()
        {
            if (sm_oxoServiceOverride != null){
                // The override type needs a public constructor that takes one argument this
                // factory can be passed to. Otherwise Activator.CreateInstance throws instead of
                // falling back to the plain type.
                return (XmlOxoService) Activator.CreateInstance(sm_oxoServiceOverride, new object[]{this});
            }
            return new XmlOxoService(this);
        }
        public getOXOuserProfileInvoke CreategetOXOuserProfileInvoke()
        {
            return new getOXOuserProfileInvoke(this);
        }
        public OXOUserFromAppInvoke CreateOXOUserFromAppInvoke()
        {
            return new OXOUserFromAppInvoke(this);
        }
        public OXOuserProfile CreateOXOuserProfile()
        {
            return new OXOuserProfile(this);
        }
        public OXOGlobalProperties CreateOXOGlobalProperties()
        {
            return new OXOGlobalProperties(this);
        }
        public NotifyCallLogOptions CreateNotifyCallLogOptions()
        {
            return new NotifyCallLogOptions(this);
        }
        public NotifyVoiceMailOptions CreateNotifyVoiceMailOptions()
        {
            return new NotifyVoiceMailOptions(this);
        }
        public OXOGlobalPropertiesInvoke CreateOXOGlobalPropertiesInvoke()
        {
            return new OXOGlobalPropertiesInvoke(this);
        }
        public setOXOUserProfileInvoke CreatesetOXOUserProfileInvoke()
        {
            return new setOXOUserProfileInvoke(this);
        }
        public SetNetworkGlobalPropertiesInvoke CreateSetNetworkGlobalPropertiesInvoke()
        {
            RallarexTrace.Trace("Begin of CreateSetNetworkGlobalPropertiesInvoke");
            return new SetNetworkGlobalPropertiesInvoke(this);
        }
        public OXONode CreateOXONode()
        {
            return new OXONode(this);
        }
        public GetOXOUserStateInvoke CreateGetOXOUserStateInvoke()
        {
            return new GetOXOUserStateInvoke(this);
        }
        
        public SetOXOUserStateInvoke CreateSetOXOUserStateInvoke()
        {
            return new SetOXOUserStateInvoke(this);
        }
        
        public OXOUserState CreateOXOUserState()
        {
            return new OXOUserState(this);
        }

        public RallarexStaticState CreateRallarexStaticState()
        {
            return new RallarexStaticState(this);
        }
        
        public RallarexForwardState CreateRallarexForwardState()
        {
            return new RallarexForwardState(this);
        }

        public NomadicState CreateNomadicState()
        {
            return new NomadicState(this);
        }
        
        public setOXOTimeInvoke CreatesetOXOTimeInvoke()
        {
            return new setOXOTimeInvoke(this);
        }
        public NetworkGlobalProperties CreateNetworkGlobalProperties()
        {
            return new NetworkGlobalProperties(this);
        }
        public GetNetworkGlobalPropertiesResult CreateGetNetworkGlobalPropertiesResult()
        {
            return new GetNetworkGlobalPropertiesResult(this);
        }
        
        public RallarexStatus CreateRallarexStatus()
        {
            return new RallarexStatus(this);
        }
        
        public OXOGlobalPropertiesResult CreateOXOGlobalPropertiesResult()
        {
            return new OXOGlobalPropertiesResult(this);
        }
    }
    #endregion
}
