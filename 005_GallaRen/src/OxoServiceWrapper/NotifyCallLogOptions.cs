using System;
using System.Reflection;
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper
{   
    /// <summary>
    /// Call notification options
    /// </summary>
    public class NotifyCallLogOptions
    {
        /// <summary>
        /// notify external calls     
        /// </summary>
        private const String EXTERNAL                           = "external";
        /// <summary>
        /// notify incoming calls     
        /// </summary>
        private const String INCOMING                           = "incoming";
        /// <summary>
        /// notify internal calls     
        /// </summary>
        private const String INTERNAL                           = "internal";
        /// <summary>
        /// to notify by email calls     
        /// </summary>
        private const String NOTIFY                             = "notify";
        /// <summary>
        /// notify outgoing calls     
        /// </summary>
        private const String OUTGOING                           = "outgoing";
        /// <summary>
        /// notify unanswered calls     
        /// </summary>
        private const String UNANSWERED                         = "unanswered";
        
        /// <summary>
        /// Public so that OXOuserProfile can store this object straight into the profile.
        /// </summary>
        public object m_inner;
        
        /// <summary>
        /// Creates a blank option set through the factory, for building a profile to send.
        /// </summary>
        public NotifyCallLogOptions(OxoServiceFactory factory)
        {
            String objectName = typeof(GallaRen.OxoService.NotifyCallLogOptions).Name;
            m_inner = factory.CreateInstance(objectName);
        }

        /// <summary>
        /// Wraps an existing proxy object. Every flag reads and writes straight through to it,
        /// without caching.
        /// </summary>
        public NotifyCallLogOptions(Object inner)
        {
            m_inner = inner;
        }
    
        // fields
        /// <remarks>
        /// Accessor: 
        ///      name: external
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: external
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool external
        {
            get
            {
                // Unboxing needs the proxy property to be a non-nullable bool. A null m_inner
                // throws.
                return (bool)m_inner.GetType().GetProperty(EXTERNAL).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(EXTERNAL).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: incoming
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: incoming
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool incoming
        {
            get
            {
                return (bool)m_inner.GetType().GetProperty(INCOMING).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(INCOMING).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: internal
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: internal
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool @internal
        {
            // The @ prefix lets the keyword "internal" be used as a property name, matching the
            // proxy field.
            get
            {
                // Same unboxing rule as the other flags: this throws if the proxy value is not a
                // bool.
                return (bool)m_inner.GetType().GetProperty(INTERNAL).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(INTERNAL).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: notify
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: notify
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool notify
        {
            get
            {
                // Reads the master email flag. The other flags are stored independently and are
                // not checked against it here.
                return (bool)m_inner.GetType().GetProperty(NOTIFY).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(NOTIFY).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: outgoing
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: outgoing
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool outgoing
        {
            get
            {
                return (bool)m_inner.GetType().GetProperty(OUTGOING).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(OUTGOING).SetValue(m_inner, value, null);
            }            
        }
        /// <remarks>
        /// Accessor: 
        ///      name: unanswered
        ///      type: boolean
        ///      hasInnerClass: N
        /// Accessor: 
        ///      name: unanswered
        ///      type: boolean
        ///      hasInnerClass: N
        /// </remarks>
        public bool unanswered
        {
            get
            {
                // Writing a flag changes the shared proxy object, so every wrapper over it sees
                // the change.
                return (bool)m_inner.GetType().GetProperty(UNANSWERED).GetValue(m_inner, null);                
            }
            set
            {
                m_inner.GetType().GetProperty(UNANSWERED).SetValue(m_inner, value, null);
            }            
        }

    } // end of class
}
