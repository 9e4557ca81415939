namespace GallaRen.Service {
    using System;
    using System.Reflection;    // for Assembly

    #region class ServiceFactory
    /// <summary>
    /// Generic factory for GallaRen services.
    /// Encapsulate delivery of objects and nested proxies.
    /// </summary>
    public abstract class ServiceFactory
    {
        protected ServiceVersion m_currentVersion;

        /// <summary>
        /// The type is looked up only in the first module of the calling assembly, under the
        /// namespace for the current version; an unknown name leaves type null and CreateInstance
        /// then throws.
        /// </summary>
        public object CreateInstance(string typeName)
        {
            Module[] callingModules = Assembly.GetCallingAssembly().GetModules(false);
            // Example: for version index 1, the name is the namespace of GallaRen.OxoService plus
            // "." plus typeName.
            string fullname = GetNamespaces()[(int) m_currentVersion] + "." + typeName;
            Type type = callingModules[0].GetType(fullname);
            return Activator.CreateInstance(type);
        }

        public object CreateRetryProxyInstance(string typeName)
        {
            Module[] callingModules = Assembly.GetCallingAssembly().GetModules(false);
            string fullname = GetNamespaces()[(int) m_currentVersion] + "." + typeName;
            Type type = callingModules[0].GetType(fullname);
            return RetryProxy.CreateProxy(type); 
        }

        protected abstract string [] GetNamespaces();
    }
    #endregion
}
