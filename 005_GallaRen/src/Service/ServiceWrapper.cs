namespace GallaRen.Service {
    using System.Net;   // for IWebProxy

    using System.Web.Services.Protocols;

    #region class ServiceWrapper
    /// <summary>
    /// Forwards common SOAP client settings to m_inner, which must be assigned before any of these
    /// members is used.
    /// </summary>
    public abstract class ServiceWrapper
    {
        /// Raw proxy object performing actual RPCs.
        /// Dynamically assigned after construction.
        protected SoapHttpClientProtocol m_inner;

        // Service version wrapped by this object
        protected ServiceVersion m_version;

        protected ServiceWrapper(ServiceVersion version) { m_version = version; }

        public void Dispose() { m_inner.Dispose(); }
        public IWebProxy Proxy { get { return m_inner.Proxy; } set { m_inner.Proxy = value; } }
        /// <summary>
        /// The timeout is in milliseconds, as on SoapHttpClientProtocol.
        /// </summary>
        public int Timeout { get { return m_inner.Timeout; } set { m_inner.Timeout = value; } }
        public string Url { get { return m_inner.Url; } set { m_inner.Url = value; } }
    }
    #endregion
}
